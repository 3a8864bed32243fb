' Finishes the mouse gesture on the drawing shown in the selected tab, choosing the action from
' mintCurrentMode: a zoom step around the pointer, or the end of a drag that moves, resizes or
' creates a Zukei in mcolZukeis. Drag branches measure the offset from mlngStartX and mlngStartY,
' treated as the press position in bitmap units, to the release point converted by c2bX and c2bY.
' They cancel when the release lies outside the bitmap, call UndoFileSet before changing anything,
' and rebuild mcolSizeHandles through GetSizeHandles for the edited figure. Several branches also
' rewrite rows of frmMain.flexPoint so that linked line figures and point records follow the moved
' figure. Most branches end with ChangeMode and ForceRepaint so the control redraws in the
' follow-up mode.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module basZumen

	''' <summary>
	''' X and Y arrive in control coordinates, and every figure value is compared in bitmap
	''' coordinates obtained through c2bX and c2bY. Branches that edit an existing figure take the
	''' first one with blnSelect set, with extra rules in modes 30 and 32 to 39. Edit branches
	''' return to mode 2 and creation branches (modes 9, 12, 13, 15, 17, 19, 21) return to mode 0,
	''' while mode 1 keeps its mode.
	''' </summary>
	Public Sub LEAD_MouseUp(ByRef Button As Short, ByRef Shift As Short, ByRef X As Integer, ByRef Y As Integer)

		' ******************************************************************************
		'    概要:   MOUSE UP ｲﾍﾞﾝﾄ処理
		'
		'    履歴:    2002/04/xx  新規作成
		'
		' ******************************************************************************

		Dim iobjZukei As Zukei
		'図形オブジェクト
		Dim iobjZukei_S As Zukei
		'図形オブジェクト（相手側）
		Dim iobjZukei_DT As Zukei 'ダクト図形
		Dim objLead As AxTalsaZa.AxLEAD '表示中の図面
		Dim intSCTab As Short 'タブ
		Dim intWidth, intHeight As Integer 'bitmapの幅 高さ
		Dim lngStartX, lngStartY As Integer 'bitmap変更後の原点座標
		Dim lngDx, lngDy As Integer
		Dim lngXPre, lngYPre As Integer 'ポイント移動前座標
		Dim lngW As Integer 'ポイント幅
		Dim lngH As Integer 'ポイント高さ
		Dim lngDw As Integer 'ポイント幅 移動量
		Dim lngDh As Integer 'ポイント高さ 移動量
		Dim sngWidthBai As Single

		Dim intLC As Short 'line数
		Dim strLine() As String 'line情報
		Dim intLine As Short
		Dim intPointNo0 As Short 'ﾎﾟｲﾝﾄ№
		Dim intPoint As Short 'point

		Dim intLoop As Short 'ﾙｰﾌﾟｶｳﾝﾀ
		Dim intBuzaiID As Short '部材ＩＤ
		Dim lngPointX As Short
		Dim lngPointY As Short
		Dim intRet As Short 'List検索戻り値
		Dim intBuzaiTotal As Integer
		Dim intLine1 As Short
		Dim intStrID As Short 'MD文字列
		Dim strLine_Str As String 'Line情報
		Dim strPoint() As String 'point

		Dim lngRet_b As Integer 'List検索戻り値
		Dim intRet_b As Short 'List検索戻り値
		Dim intBlock As Short '部材ＩＤ
		Dim intRet_f As Short 'List検索戻り値

		Dim intFloor As Short '階
		Dim intPointX2 As Short
		Dim intPointY2 As Short

		Dim lngX As Integer
		Dim lngY As Integer
		Dim strStr As String
		Dim iMinDistanceX As Integer
		Dim iMinDistanceY As Integer
		Dim iMinPointNo As Short

		Dim strID As String 'ダクトID
		Dim intKbn As Integer

		Dim iPoint As Short 'ポイントカウンタ
		Dim sPoint() As String
		Dim sTEXT() As String
		Dim ii As Short

		Dim intErr As Short

		Dim intMODE As Integer 'ﾓｰﾄﾞ

		' The control shown on the active tab is the one zoomed or repainted; leadMain is indexed
		' by the tab's SelectedIndex.
		intSCTab = frmMain.TabControl.SelectedIndex
		objLead = frmMain.leadMain(intSCTab)

		' Any mode not listed falls into the empty Case Else, so the release is ignored and
		' nothing is repainted.
		Select Case mintCurrentMode
			' One click scales the destination rectangle by 1.2 and keeps the clicked image point
			' under the pointer where possible; a non-positive current rectangle ends the handler
			' without change.
			Case 1 '移動閲覧ﾓｰﾄﾞ
				'長方形の幅・高さが正しくない場合は中断

				If objLead.DstWidth <= 0 Or objLead.DstHeight <= 0 Then Exit Sub

				'マウスポインタのある座標をオリジナルイメージ上の座標に変換します
				lngX = c2bX(X)
				' The pointer is converted to image coordinates before the rectangle is replaced,
				' so lngX and lngY name the image point that was clicked.
				lngY = c2bY(Y)

				' Button value 1 zooms in; any other button value zooms out.
				If Button = 1 Then 'マウスがクリックされたら、

					'長方形の幅と高さをズームインします
					If objLead.DstWidth * 1.2 > 10000 Or objLead.DstHeight * 1.2 > 10000 Then
						' Growing is refused with a beep when either side would pass 10000; for
						' example a DstWidth of 8400 would become 10080.
						Call Beep()
						Exit Sub
					End If

					' The products are stored in Integer variables, so 1000 becomes 1200 and
					' fractional results are rounded.
					intWidth = objLead.DstWidth * 1.2
					intHeight = objLead.DstHeight * 1.2
				Else 'マウスがクリックされた以外は、
					'長方形の幅と高さをズームアウトします
					If objLead.DstWidth / 1.2 < 100 Or objLead.DstHeight / 1.2 < 100 Then
						' Shrinking is refused when either side would drop below 100; for example
						' a height of 115 gives about 95.8.
						Call Beep()
						Exit Sub
					End If

					intWidth = objLead.DstWidth / 1.2
					intHeight = objLead.DstHeight / 1.2
				End If

				'新しい長方形を表示したとき、マウスポインタのある位置が
				'できるだけ変わらないように調整します
				lngX = (lngX * intWidth / objLead.SrcWidth - X)
				' lngX becomes the clicked point's position at the new scale minus the pointer's
				' control X, which is how far left the new rectangle must start. Example: image X
				' 500 with SrcWidth 1000 and new width 1200 gives 600; with pointer X 300, lngX is
				' 300, the origin becomes -300, and the point lands at 600 - 300 = 300, under the
				' pointer again.
				lngY = (lngY * intHeight / objLead.SrcHeight - Y)


				'長方形の原点座標を決定します
				If lngX > 0 Then lngStartX = -lngX Else lngStartX = 0
				If lngY > 0 Then lngStartY = -lngY Else lngStartY = 0

				objLead.SetDstRect(lngStartX, lngStartY, intWidth, intHeight)
				objLead.SetDstClipRect(lngStartX, lngStartY, intWidth, intHeight) '追加
				objLead.PaintSizeMode = 4 'ズーム
				' The zoom factor is a percentage of the source width, e.g. 1200 / 1000 * 100 =
				' 120.
				objLead.PaintZoomFactor = intWidth / objLead.SrcWidth * 100.0
				objLead.ForceRepaint()

			' These are handle drags on an existing figure: mode 30 moves it and modes 32 to 39
			' move one edge or corner, with each changed size kept at 10 or more. In range mode
			' the selected figures are also processed as a group further down.
			Case 30, 32 To 39 '移動ズーム
				'ポイントが領域内にあるかチェック
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then

					' A release outside the bitmap cancels the drag before UndoFileSet is reached,
					' so no undo state is recorded for it.
					Call ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()

				' When mcintRangeMode is not 1, the loop stops at the first selected figure. In
				' range mode it stops at a selected type-44 figure, or at a selected figure with
				' group number 1 to 399 or 800 and above when the mode is not 30 and mcintRangeSW
				' is 0; other selected figures are passed over.
				For Each iobjZukei In mcolZukeis
					With iobjZukei
						'選択されている？
						If .blnSelect Then
							If mcintRangeMode = 1 Then
								If .intType <> 44 Then
									If (.lngGroopNo > 0 And .lngGroopNo < 400) Or .lngGroopNo >= 800 Then
										If mintCurrentMode <> 30 Then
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
					End With
				Next

				' And binds tighter than Or, so this reads (group 1 to 399) Or (group 800 and
				' above); outside mode 30 such a figure ends the drag here with only the undo call
				' done.
				If iobjZukei.lngGroopNo > 0 And iobjZukei.lngGroopNo < 400 Or iobjZukei.lngGroopNo >= 800 Then
					If mintCurrentMode <> 30 Then
						iobjZukei = Nothing
						Call ChangeMode(2)
						objLead.ForceRepaint()
						Exit Sub
					End If
				End If

				' Since 8888 is at least 800, a group-8888 figure gets here only in mode 30, while
				' a type-44 figure can get here in any of these modes. The whole move is handed to
				' frmMain.Move_8888 with the offset, and the start point is set to the release
				' position.
				If iobjZukei.lngGroopNo = 8888 Or iobjZukei.intType = 44 Then
					'ポイントが領域内にあるかチェック
					If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then

						Call ChangeMode(2)
						objLead.ForceRepaint()
						Exit Sub
					End If
					lngX = c2bX(X) - mlngStartX
					lngY = c2bY(Y) - mlngStartY
					Debug.Print("mlngStartX=" & mlngStartX & " mlngStartY=" & mlngStartY)
					frmMain.Move_8888(lngX, lngY)
					mlngStartX = c2bX(X)
					mlngStartY = c2bY(Y)
					mlngBeforeX = -99999
					mlngBeforeY = -99999
					iobjZukei = Nothing
					Call ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				' The code treats Value1 and Value2 as the figure's origin and Value5 and Value6
				' as its width and height: a left or top handle moves the origin and shrinks the
				' size by the same amount, and a right or bottom handle changes only the size.
				lngW = iobjZukei.lngValue1
				lngH = iobjZukei.lngValue2
				lngDw = iobjZukei.lngValue5
				lngDh = iobjZukei.lngValue6

				' This is the drag offset in bitmap units, release minus press.
				lngX = c2bX(X) - mlngStartX
				lngY = c2bY(Y) - mlngStartY


				Select Case mintCurrentMode
					Case 30 '直線移動
						' DuctLINE_Reset stays 1 from here until the repaint at the end of this
						' branch has run, and is then cleared.
						DuctLINE_Reset = 1
						Debug.Print("lngXPre=" & lngW & "," & lngH)
						Debug.Print("lngX=" & lngX & "," & lngY)
						iobjZukei.lngValue1 = lngW + lngX
						iobjZukei.lngValue2 = lngH + lngY
						Debug.Print("lngValue1=" & iobjZukei.lngValue1 & "," & iobjZukei.lngValue2)
					' When a left-side width would fall below 10, the origin is pinned so the
					' right edge stays put. Example: origin 50, width 100, drag +95 gives width 5,
					' which is raised to 10, and the origin becomes 50 + 100 - 10 = 140, keeping
					' the right edge at 150.
					Case 32 'コーナー左下
						iobjZukei.lngValue1 = lngW + lngX
						iobjZukei.lngValue2 = lngH + lngY
						iobjZukei.lngValue5 = lngDw - lngX
						iobjZukei.lngValue6 = lngDh - lngY
						' sngWidthBai is the new width over the old one; for example an old width
						' of 200 dragged left by 50 gives 250 / 200 = 1.25. Modes 32, 34, 36 and
						' 38 later scale the selected figures' sngValue9 by it.
						sngWidthBai = (lngDw - lngX) / lngDw
						If iobjZukei.lngValue5 < 10 Then
							iobjZukei.lngValue1 = lngW + lngDw - 10
							iobjZukei.lngValue5 = 10
						End If
						If iobjZukei.lngValue6 < 10 Then
							iobjZukei.lngValue2 = lngH + lngDh - 10
							iobjZukei.lngValue6 = 10
						End If
					Case 33 'コーナー左上
						iobjZukei.lngValue2 = lngH + lngY
						iobjZukei.lngValue6 = lngDh - lngY
						If iobjZukei.lngValue6 < 10 Then
							iobjZukei.lngValue2 = lngH + lngDh - 10
							iobjZukei.lngValue6 = 10
						End If
					Case 34 'コーナー右上
						iobjZukei.lngValue2 = lngH + lngY
						iobjZukei.lngValue5 = lngDw + lngX
						iobjZukei.lngValue6 = lngDh - lngY
						sngWidthBai = (lngDw + lngX) / lngDw
						If iobjZukei.lngValue5 < 10 Then
							iobjZukei.lngValue5 = 10
						End If
						If iobjZukei.lngValue6 < 10 Then
							iobjZukei.lngValue2 = lngH + lngDh - 10
							iobjZukei.lngValue6 = 10
						End If
					Case 35 'コーナー右
						iobjZukei.lngValue5 = lngDw + lngX
						If iobjZukei.lngValue5 < 10 Then
							iobjZukei.lngValue5 = 10
						End If
					Case 36 'コーナー右下
						iobjZukei.lngValue5 = lngDw + lngX
						iobjZukei.lngValue6 = lngDh + lngY
						sngWidthBai = (lngDw + lngX) / lngDw
						If iobjZukei.lngValue5 < 10 Then
							iobjZukei.lngValue5 = 10
						End If
						If iobjZukei.lngValue6 < 10 Then
							iobjZukei.lngValue6 = 10
						End If
					Case 37 'コーナー下
						iobjZukei.lngValue6 = lngDh + lngY
						If iobjZukei.lngValue6 < 10 Then
							iobjZukei.lngValue6 = 10
						End If
					Case 38 'コーナー左下
						iobjZukei.lngValue1 = lngW + lngX
						iobjZukei.lngValue5 = lngDw - lngX
						iobjZukei.lngValue6 = lngDh + lngY
						sngWidthBai = (lngDw - lngX) / lngDw
						If iobjZukei.lngValue5 < 10 Then
							iobjZukei.lngValue1 = lngW + lngDw - 10
							iobjZukei.lngValue5 = 10
						End If
						If iobjZukei.lngValue6 < 10 Then
							iobjZukei.lngValue6 = 10
						End If
					Case 39 'コーナー左下
						iobjZukei.lngValue1 = lngW + lngX
						iobjZukei.lngValue5 = lngDw - lngX
						If iobjZukei.lngValue5 < 10 Then
							iobjZukei.lngValue1 = lngW + lngDw - 10
							iobjZukei.lngValue5 = 10
						End If
				End Select

				' Remove(1) runs Count times, with the count read once at loop start, which
				' empties the collection; GetSizeHandles then refills it for the figure just
				' edited.
				For intLoop = 1 To mcolSizeHandles.Count
					mcolSizeHandles.Remove(1)
				Next intLoop
				iobjZukei.GetSizeHandles(mcolSizeHandles)
				' In range mode with mcintRangeSW at 0, the drag is also applied to the selected
				' figures that are not type 44, and handles are rebuilt for each figure visited.
				' Each rebuild empties the collection first, so it ends up holding only the last
				' rebuilt figure's handles.
				If mcintRangeMode = 1 And mcintRangeSW = 0 Then
					'移動量
					On Error Resume Next
					' Any runtime error in the rest of this call now continues at the next
					' statement, and the Err.Number test below skips the figure being visited.
					For Each iobjZukei_DT In mcolZukeis
						With iobjZukei_DT
							If .intType <> 44 Then
								If .blnSelect Then
									' エラーの場合にエラーを処理する
									If Err.Number <> 0 Then 'エラー
									Else 'エラーでない
										' Type 0 figures of group 8888 only have their origin
										' shifted.
										If .intType = 0 And .lngGroopNo = 8888 Then
											lngW = .lngValue1
											lngH = .lngValue2
											.lngValue1 = lngW + lngX
											.lngValue2 = lngH + lngY
											'選択枠変更
											For intLoop = 1 To mcolSizeHandles.Count
												mcolSizeHandles.Remove(1)
											Next intLoop
											.GetSizeHandles(mcolSizeHandles)
										Else
											lngW = .lngValue1
											lngH = .lngValue2
											' Types 17, 25 and 46 keep a second point in Value3
											' and Value4; every other type is read from Value5 and
											' Value6.
											If .intType = 17 Or .intType = 25 Then
												lngDw = .lngValue3
												lngDh = .lngValue4
											Else
												If .intType = 46 Then
													lngDw = .lngValue3
													lngDh = .lngValue4
												Else
													lngDw = .lngValue5
													lngDh = .lngValue6
												End If
											End If

											lngX = c2bX(X) - mlngStartX
											lngY = c2bY(Y) - mlngStartY

											' In mode 30 each visited figure's origin moves by the
											' offset, and types 17, 25 and 46 move their second
											' point too. For type 43 in group 1 to 399 or group
											' 1000, both Value3/Value4 and Value5/Value6 are set
											' to the old Value5/Value6 plus the offset, because
											' lngDw and lngDh came from Value5 and Value6 for that
											' type.
											Select Case mintCurrentMode
												Case 30 '直線移動
													.lngValue1 = lngW + lngX
													.lngValue2 = lngH + lngY
													If .intType = 17 Or .intType = 25 Then
														.lngValue3 = lngDw + lngX
														.lngValue4 = lngDh + lngY
													End If
													If .intType = 46 Then
														.lngValue3 = lngDw + lngX
														.lngValue4 = lngDh + lngY
													End If
													If .intType = 43 And (.lngGroopNo > 0 And .lngGroopNo < 400) Then
														.lngValue3 = lngDw + lngX
														.lngValue4 = lngDh + lngY
														.lngValue5 = lngDw + lngX
														.lngValue6 = lngDh + lngY
													End If
													If .intType = 43 And .lngGroopNo = 1000 Then '補助線用 1998/08/09
														.lngValue3 = lngDw + lngX
														.lngValue4 = lngDh + lngY
														'MD用 1997/10/27
														.lngValue5 = lngDw + lngX
														.lngValue6 = lngDh + lngY
													End If
												' Corner drags rescale sngValue9 by the width ratio,
												' and a stored 0 is treated as 1, so 0 becomes 1 *
												' 1.25 = 1.25. Modes 33, 35, 37 and 39 leave these
												' figures' values unchanged.
												Case 32, 34, 36, 38 'コーナー
													If .sngValue9 = 0 Then .sngValue9 = 1
													.sngValue9 = .sngValue9 * sngWidthBai
											End Select
											For intLoop = 1 To mcolSizeHandles.Count
												mcolSizeHandles.Remove(1)
											Next intLoop
											.GetSizeHandles(mcolSizeHandles)
										End If
									End If
								End If
							Else
								For intLoop = 1 To mcolSizeHandles.Count
									mcolSizeHandles.Remove(1)
								Next intLoop
								.GetSizeHandles(mcolSizeHandles)
							End If
						End With
					Next

				End If
				iobjZukei = Nothing
				Call ChangeMode(2)
				DuctLINE_Reset = 1
				objLead.ForceRepaint()
				DuctLINE_Reset = 0

			' Mode 31 moves the first selected figure by the drag offset and can snap it to the
			' base line. It then copies the figure's work points into frmMain.flexPoint and drags
			' linked line figures along.
			Case 31 '建具関連2001/04/26 移動
				'ポイントが領域内にあるかチェック
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then

					Call ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each iobjZukei In mcolZukeis
					With iobjZukei
						'選択されている？
						If .blnSelect Then Exit For
					End With
				Next

				lngW = iobjZukei.lngValue1
				lngH = iobjZukei.lngValue2
				lngDw = iobjZukei.lngValue5
				lngDh = iobjZukei.lngValue7

				lngX = c2bX(X) - mlngStartX
				lngY = c2bY(Y) - mlngStartY


				Select Case mintCurrentMode
					Case 31 'ドラッグ
						iobjZukei.lngValue1 = lngW + lngX
						iobjZukei.lngValue2 = lngH + lngY
						'★★★基準線採用した建具を移動した場合、
						'★　基準線補助線を採用しなければならない。
						If BaseLine.SW = 1 Then
							' Snapping applies only while BaseLine.SW is 1 and the base line
							' belongs to the drawing in L_W. Field 6 (zero-based) of the
							' comma-separated strStrings is compared with BaseLine.BuzaiID. The
							' base member itself redefines Base_X and Base_Y, and any other member
							' snaps each axis to them when the gap, scaled by L_W.Ratio, is under
							' 10.
							If BaseLine.ZumenID = L_W.ZumenID Then
								ReDim strLine(-1)
								intLC = basCommon.SplitStringByDelimiter(iobjZukei.strStrings, strLine, ",")
								If basCommon.CIntSafty(strLine(6)) = BaseLine.BuzaiID Then
									'★　部材Id =基準の部材Id の場合
									'basLine.base_x～yをバッファに追加
									BaseLine.Base_X = iobjZukei.lngValue1
									BaseLine.Base_Y = iobjZukei.lngValue2
								Else
									'★　上記以外は、
									'★　　StartX=基準線StartX or
									'★　　1ミリ以下 だったら・・
									'★　　StartY=基準線StartY or
									'★　　1ミリ以下 だったら・・
									If Math.Abs(iobjZukei.lngValue1 - BaseLine.Base_X) * L_W.Ratio < 10 Then
										' Example: with Ratio 2, a gap of 4 gives 8 and snaps,
										' while a gap of 5 gives 10 and does not.
										iobjZukei.lngValue1 = BaseLine.Base_X
									End If
									If Math.Abs(iobjZukei.lngValue2 - BaseLine.Base_Y) * L_W.Ratio < 10 Then
										iobjZukei.lngValue2 = BaseLine.Base_Y
									End If
								End If
							End If
						End If
				End Select

				For intLoop = 1 To mcolSizeHandles.Count
					mcolSizeHandles.Remove(1)
				Next intLoop
				iobjZukei.GetSizeHandles(mcolSizeHandles)
				objLead.ForceRepaint()

				'ポイント移動（部材Idをキー）
				ReDim strPoint(-1)
				' The member ID from field 6 of strStrings is looked up in column 0 of the point
				' grid, starting at row 1; a result above 0 is used as the first row of that
				' member's points.
				lngPointX = basCommon.SplitStringByDelimiter(iobjZukei.strStrings, strPoint, ",")
				intBuzaiID = basCommon.CIntSafty(strPoint(6))
				lngPointY = -1
				lngPointY = frmMain.flexPoint.FindRow(CStr(intBuzaiID), 1, 0, False, True, False) 'PointList

				If lngPointY > 0 Then
					intRet = lngPointY

					' Each of the 21 work points with a nonzero X is written to the next row in
					' turn, starting at the found row; points whose X is 0 are skipped without
					' using a row. Example: found row 5 and nonzero points 0, 1 and 3 land in rows
					' 5, 6 and 7. When the row counter reaches Rows.Count a row is appended, so
					' the next write has a target.
					For intPoint = 0 To 20
						If iobjZukei.RAPointWork(intPoint).X <> 0 Then
							'図形座標
							frmMain.flexPoint.Item(intRet, 3) = iobjZukei.RAPointWork(intPoint).X
							frmMain.flexPoint.Item(intRet, 4) = iobjZukei.RAPointWork(intPoint).Y

							' R in column 9 marks a link: columns 7 and 8 give the linked line's
							' ID and point number, which are matched against columns 0 and 1. The
							' linked row takes the new coordinates, and its old ones are kept in
							' intPointX2 and intPointY2.
							If frmMain.flexPoint.Item(intRet, 9) = "R" Then
								intLine = CType(frmMain.flexPoint(intRet, 7), Short)
								intPointNo0 = CType(frmMain.flexPoint(intRet, 8), Short)

								For intRet_f = 1 To frmMain.flexPoint.Rows.Count - 1
									If frmMain.flexPoint.Item(intRet_f, 0) = intLine And frmMain.flexPoint.Item(intRet_f, 1) = intPointNo0 Then
										intPointX2 = CType(frmMain.flexPoint.Item(intRet_f, 3), Short)
										intPointY2 = CType(frmMain.flexPoint.Item(intRet_f, 4), Short)
										'図形座標
										frmMain.flexPoint.Item(intRet_f, 3) = iobjZukei.RAPointWork(intPoint).X
										frmMain.flexPoint.Item(intRet_f, 4) = iobjZukei.RAPointWork(intPoint).Y
										'座標変えるか判定
										'移動前座標と一致の場合
										'終端点か判定　一致の場合
										'変更（新座標）
										For Each iobjZukei_DT In mcolZukeis
											' Among type 43 figures whose field 6 equals the
											' linked line ID, the first one with an end at the old
											' coordinates, in Value1/Value2 or in Value3/Value4,
											' has that end moved to the new point, and the search
											' stops there.
											With iobjZukei_DT
												If .intType = 43 Then
													lngPointX = basCommon.SplitStringByDelimiter(.strStrings, strPoint, ",")
													intBuzaiID = basCommon.CIntSafty(strPoint(6))
													If strPoint(6) = intLine Then
														If intPointX2 = .lngValue1 And intPointY2 = .lngValue2 Then
															.lngValue1 = iobjZukei.RAPointWork(intPoint).X
															.lngValue2 = iobjZukei.RAPointWork(intPoint).Y
															Exit For
														ElseIf intPointX2 = .lngValue3 And intPointY2 = .lngValue4 Then 'ﾀﾞｸﾄ始点側
															.lngValue3 = iobjZukei.RAPointWork(intPoint).X
															.lngValue4 = iobjZukei.RAPointWork(intPoint).Y
															Exit For
														End If
													End If
												End If
											End With
										Next
										' Only the first grid row matching the link is updated.
										Exit For
									End If
								Next intRet_f

							End If

							intRet = intRet + 1
							If intRet = frmMain.flexPoint.Rows.Count Then
								frmMain.flexPoint.Rows.Count = frmMain.flexPoint.Rows.Count + 1 '1行追加
							End If
						End If
					Next intPoint

				End If

				frmMain.mintDuctCalc = 0

				iobjZukei = Nothing
				Call ChangeMode(2)
				objLead.ForceRepaint()
			' Modes 59 to 62 resize only horizontally, moving Value1 and Value5 with the same
			' minimum of 10 as the corner modes; modes 59 and 60 also shift Value2 by the vertical
			' offset.
			Case 59 To 62 '移動ズーム 横方向
				'ポイントが領域内にあるかチェック
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					Call ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each iobjZukei In mcolZukeis
					With iobjZukei
						'選択されている？
						If .blnSelect Then Exit For
					End With
				Next

				lngW = iobjZukei.lngValue1
				lngH = iobjZukei.lngValue2
				lngDw = iobjZukei.lngValue5

				lngX = c2bX(X) - mlngStartX
				lngY = c2bY(Y) - mlngStartY

				Select Case mintCurrentMode
					Case 30 '直線移動
						iobjZukei.lngValue1 = lngW + lngX
						iobjZukei.lngValue2 = lngH + lngY
					Case 59 'コーナー左上
						iobjZukei.lngValue1 = lngW + lngX
						iobjZukei.lngValue2 = lngH + lngY
						iobjZukei.lngValue5 = lngDw - lngX
						If iobjZukei.lngValue5 < 10 Then
							iobjZukei.lngValue1 = lngW + lngDw - 10
							iobjZukei.lngValue5 = 10
						End If
					Case 60 'コーナー右上
						iobjZukei.lngValue2 = lngH + lngY
						iobjZukei.lngValue5 = lngDw + lngX
						If iobjZukei.lngValue5 < 10 Then
							iobjZukei.lngValue5 = 10
						End If
					Case 61 'コーナー右
						iobjZukei.lngValue5 = lngDw + lngX
						If iobjZukei.lngValue5 < 10 Then
							iobjZukei.lngValue5 = 10
						End If
					Case 62 'コーナー左
						iobjZukei.lngValue1 = lngW + lngX
						iobjZukei.lngValue5 = lngDw - lngX
						If iobjZukei.lngValue5 < 10 Then
							iobjZukei.lngValue1 = lngW + lngDw - 10
							iobjZukei.lngValue5 = 10
						End If
				End Select

				For intLoop = 1 To mcolSizeHandles.Count
					mcolSizeHandles.Remove(1)
				Next intLoop
				iobjZukei.GetSizeHandles(mcolSizeHandles)
				iobjZukei = Nothing
				Call ChangeMode(2)
				objLead.ForceRepaint()
			' Modes 9, 12 and 13 create a new figure of type 0, 24 or 19 from the dragged
			' rectangle; cancelling returns to mode 0.
			Case 9, 12, 13 'サイズ変更ﾓｰﾄﾞ 建具関連2001/03/27
				'ポイントが領域内にあるかチェック
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					Call ChangeMode(0)
					objLead.ForceRepaint()
					Exit Sub
				End If

				' UndoFileSet runs before the zero-movement test, so a click without movement
				' still calls it, although no figure is added.
				UndoFileSet()
				'移動量なしか
				If mlngStartX = c2bX(X) And mlngStartY = c2bY(Y) Then
					Call ChangeMode(0)
					objLead.ForceRepaint()
					Exit Sub
				End If

				iobjZukei = New Zukei
				If mintCurrentMode = 9 Then
					iobjZukei.intType = 0
				ElseIf mintCurrentMode = 12 Then
					iobjZukei.intType = 24
				Else
					iobjZukei.intType = 19
				End If

				' Only the horizontal direction chooses the corner: a drag to the right keeps the
				' press point as origin, and any other drag uses the release point. Example: press
				' (100,100) and release (160,140) give origin (100,100) and size 60 by 40; press
				' (100,100) and release (40,60) give origin (40,60) and the same size.
				If c2bX(X) - mlngStartX > 0 Then
					iobjZukei.lngValue1 = mlngStartX
					iobjZukei.lngValue2 = mlngStartY
					iobjZukei.lngValue5 = c2bX(X) - mlngStartX
					iobjZukei.lngValue6 = c2bY(Y) - mlngStartY
				Else
					iobjZukei.lngValue1 = c2bX(X)
					iobjZukei.lngValue2 = c2bY(Y)
					iobjZukei.lngValue5 = mlngStartX - c2bX(X)
					iobjZukei.lngValue6 = mlngStartY - c2bY(Y)
				End If
				mcolZukeis.Add(iobjZukei)
				iobjZukei = Nothing
				Call ChangeMode(0)
				objLead.ForceRepaint()
			' Mode 7 only checks the release point: outside the bitmap it returns to mode 0, and
			' inside nothing changes and the mode stays.
			Case 7 '移動ﾓｰﾄﾞ
				'ポイントが領域内にあるかチェック


				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then

					Call ChangeMode(0)
					objLead.ForceRepaint()
					Exit Sub
				End If

			' Modes 15, 17, 19 and 21 create a type 25 figure whose ends are the press point
			' (Value1, Value2) and the release point (Value3, Value4); Value7 records the mode as
			' 1, 5, 7 or 3 respectively.
			Case 15, 17, 19, 21 'サイズ変更ﾓｰﾄﾞ
				'ポイントが領域内にあるかチェック
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					Call ChangeMode(0)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				'移動量なしか
				If mlngStartX = c2bX(X) And mlngStartY = c2bY(Y) Then
					Call ChangeMode(0)
					objLead.ForceRepaint()
					Exit Sub
				End If

				iobjZukei = New Zukei
				iobjZukei.intType = 25
				iobjZukei.lngValue1 = mlngStartX
				iobjZukei.lngValue2 = mlngStartY
				iobjZukei.lngValue3 = c2bX(X)
				iobjZukei.lngValue4 = c2bY(Y)

				If gblnLineSw = True Then
					'True の場合ラインにUP(X軸/Y軸上にｶｰｿﾙ座標をセット)
					Call SetLinePos_Hosei(iobjZukei.lngValue1, iobjZukei.lngValue2, iobjZukei.lngValue3, iobjZukei.lngValue4, 0, 0)
					gblnLineSw = False
				End If
				' gblnLineSw is cleared on every path through this branch, so the line adjustment
				' applies to one creation only.
				gblnLineSw = False
				Select Case mintCurrentMode
					Case 15 '左下
						iobjZukei.lngValue7 = 1 '左下
					Case 17 '右下
						iobjZukei.lngValue7 = 5 '右下
					Case 19 '左上
						iobjZukei.lngValue7 = 7 '左上
					Case 21 '右上
						iobjZukei.lngValue7 = 3 '右上
				End Select
				mcolZukeis.Add(iobjZukei)
				iobjZukei = Nothing
				Call ChangeMode(0)
				objLead.ForceRepaint()
			' Mode 47 adds the drag offset to both points of the selected figure, 48 to the first
			' (Value1, Value2) and 49 to the second (Value3, Value4); value - start + release
			' equals value + offset.
			Case 47, 48, 49 '前図参照
				'ポイントが領域内にあるかチェック
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					Call ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()

				For Each iobjZukei In mcolZukeis
					With iobjZukei
						'選択されている？
						If .blnSelect Then Exit For
					End With
				Next

				Select Case mintCurrentMode
					Case 47
						'図形Size、Kirikae
						iobjZukei.lngValue1 = iobjZukei.lngValue1 - mlngStartX + c2bX(X)
						iobjZukei.lngValue2 = iobjZukei.lngValue2 - mlngStartY + c2bY(Y)
						iobjZukei.lngValue3 = iobjZukei.lngValue3 - mlngStartX + c2bX(X)
						iobjZukei.lngValue4 = iobjZukei.lngValue4 - mlngStartY + c2bY(Y)
					Case 48
						iobjZukei.lngValue1 = iobjZukei.lngValue1 - mlngStartX + c2bX(X)
						iobjZukei.lngValue2 = iobjZukei.lngValue2 - mlngStartY + c2bY(Y)
					Case 49
						iobjZukei.lngValue3 = iobjZukei.lngValue3 - mlngStartX + c2bX(X)
						iobjZukei.lngValue4 = iobjZukei.lngValue4 - mlngStartY + c2bY(Y)
				End Select
				For intLoop = 1 To mcolSizeHandles.Count
					mcolSizeHandles.Remove(1)
				Next intLoop
				iobjZukei.GetSizeHandles(mcolSizeHandles)
				iobjZukei = Nothing
				Call ChangeMode(2)
				objLead.ForceRepaint()
			' Mode 50 moves the origin. Modes 51 to 54 resize from the named corner while keeping
			' the width-to-height ratio, with the opposite corner fixed; the axis with the smaller
			' scale factor decides the new size and the other side is derived from it.
			Case 50 To 54 '図形移動,図形伸柔
				'ポイントが領域内にあるかチェック
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					Call ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each iobjZukei In mcolZukeis
					With iobjZukei
						If .blnSelect Then Exit For
					End With
				Next

				'図形Size＆Kirikaet
				lngXPre = iobjZukei.lngValue1
				lngYPre = iobjZukei.lngValue2
				lngW = iobjZukei.lngValue5
				lngH = iobjZukei.lngValue6
				lngDx = c2bX(X) - mlngStartX
				lngDy = c2bY(Y) - mlngStartY

				Select Case mintCurrentMode
					Case 50 '図形移動
						iobjZukei.lngValue1 = lngXPre + lngDx
						iobjZukei.lngValue2 = lngYPre + lngDy
					Case 51 '図形伸柔 左上
						' Example: width 200, height 100, drag (50, 10). The width factor 150 /
						' 200 = 0.75 is below the height factor 90 / 100 = 0.9, so the width
						' becomes 150 and the height 75, the origin moves by (50, 25), and the
						' bottom-right corner stays in place.
						If (lngW - lngDx) / lngW < (lngH - lngDy) / lngH Then
							iobjZukei.lngValue1 = lngXPre + lngDx
							iobjZukei.lngValue2 = lngYPre + lngH - (lngW - lngDx) * lngH / lngW
							iobjZukei.lngValue5 = lngW - lngDx
							iobjZukei.lngValue6 = (lngW - lngDx) * lngH / lngW
							'幅小の場合ｶｯﾄ。
							If iobjZukei.lngValue5 < 10 Then
								' At the minimum the driving side becomes 10 and the other side
								' keeps the ratio, so 200 by 100 shrinks to 10 by 5, still
								' anchored at the bottom-right corner.
								iobjZukei.lngValue1 = lngXPre + lngW - 10
								iobjZukei.lngValue2 = lngYPre + lngH - 10 * lngH / lngW
								iobjZukei.lngValue5 = 10
								iobjZukei.lngValue6 = 10 * lngH / lngW
							End If
						Else
							iobjZukei.lngValue1 = lngXPre + lngW - (lngH - lngDy) * lngW / lngH
							iobjZukei.lngValue2 = lngYPre + lngDy
							iobjZukei.lngValue5 = (lngH - lngDy) * lngW / lngH
							iobjZukei.lngValue6 = lngH - lngDy
							If iobjZukei.lngValue6 < 10 Then
								iobjZukei.lngValue1 = lngXPre + lngW - 10 * lngW / lngH
								iobjZukei.lngValue2 = lngYPre + lngH - 10
								iobjZukei.lngValue5 = 10 * lngW / lngH
								iobjZukei.lngValue6 = 10
							End If
						End If
					Case 52 '図形伸柔 右上
						If (lngW + lngDx) / lngW < (lngH - lngDy) / lngH Then
							iobjZukei.lngValue2 = lngYPre + lngH - (lngW + lngDx) * lngH / lngW
							iobjZukei.lngValue5 = lngW + lngDx
							iobjZukei.lngValue6 = (lngW + lngDx) * lngH / lngW
							If iobjZukei.lngValue5 < 10 Then
								iobjZukei.lngValue2 = lngYPre + lngH - 10 * lngH / lngW
								iobjZukei.lngValue5 = 10
								iobjZukei.lngValue6 = 10 * lngH / lngW
							End If
						Else
							iobjZukei.lngValue2 = lngYPre + lngDy
							iobjZukei.lngValue5 = (lngH - lngDy) * lngW / lngH
							iobjZukei.lngValue6 = lngH - lngDy
							If iobjZukei.lngValue6 < 10 Then
								iobjZukei.lngValue2 = lngYPre + lngH - 10
								iobjZukei.lngValue5 = 10 * lngW / lngH
								iobjZukei.lngValue6 = 10
							End If
						End If
					Case 53 '図形伸柔 右下
						' For the bottom-right corner the raw offsets are compared as fractions of
						' the size, and the origin never moves.
						If lngDx / lngW < lngDy / lngH Then
							iobjZukei.lngValue5 = lngW + lngDx
							iobjZukei.lngValue6 = (lngW + lngDx) * lngH / lngW
							If iobjZukei.lngValue5 < 10 Then
								iobjZukei.lngValue5 = 10
								iobjZukei.lngValue6 = 10 * lngH / lngW
							End If
						Else
							iobjZukei.lngValue5 = (lngH + lngDy) * lngW / lngH
							iobjZukei.lngValue6 = lngH + lngDy
							If iobjZukei.lngValue6 < 10 Then
								iobjZukei.lngValue5 = 10 * lngW / lngH
								iobjZukei.lngValue6 = 10
							End If
						End If
					Case 54 '図形伸柔 左下
						If (lngW - lngDx) / lngW < (lngH + lngDy) / lngH Then
							iobjZukei.lngValue1 = lngXPre + lngDx
							iobjZukei.lngValue5 = lngW - lngDx
							iobjZukei.lngValue6 = (lngW - lngDx) * lngH / lngW
							If iobjZukei.lngValue5 < 10 Then
								iobjZukei.lngValue1 = lngXPre + lngW - 10
								iobjZukei.lngValue5 = 10
								iobjZukei.lngValue6 = 10 * lngH / lngW
							End If
						Else
							iobjZukei.lngValue1 = lngXPre + lngW - (lngH + lngDy) * lngW / lngH
							iobjZukei.lngValue5 = (lngH + lngDy) * lngW / lngH
							iobjZukei.lngValue6 = lngH + lngDy
							If iobjZukei.lngValue6 < 10 Then
								iobjZukei.lngValue1 = lngXPre + lngW - 10 * lngW / lngH
								iobjZukei.lngValue5 = 10 * lngW / lngH
								iobjZukei.lngValue6 = 10
							End If
						End If
				End Select

				For intLoop = 1 To mcolSizeHandles.Count
					mcolSizeHandles.Remove(1)
				Next intLoop
				iobjZukei.GetSizeHandles(mcolSizeHandles)
				'サイズ伸縮時最初に選択された部材は座標系が違うので他の物もスタートを半角に
				If iobjZukei.intType = 4 Then
					' gintStartSw is 1 only while the repaint below runs and is reset right after
					' it.
					gintStartSw = 1
				End If

				iobjZukei = Nothing
				Call ChangeMode(2)
				objLead.ForceRepaint()
				gintStartSw = 0
			' Mode 55 shifts the origin by the drag offset without any size change.
			Case 55 '図形移動ｽﾞｰﾑなし
				'ポイントが領域内にあるかチェック
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					Call ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each iobjZukei In mcolZukeis
					With iobjZukei
						'選択されている？
						If .blnSelect Then Exit For
					End With
				Next

				'図形Size＆Kirikaet
				lngXPre = iobjZukei.lngValue1
				lngYPre = iobjZukei.lngValue2
				lngDx = c2bX(X) - mlngStartX
				lngDy = c2bY(Y) - mlngStartY

				iobjZukei.lngValue1 = lngXPre + lngDx
				iobjZukei.lngValue2 = lngYPre + lngDy

				For intLoop = 1 To mcolSizeHandles.Count
					mcolSizeHandles.Remove(1)
				Next intLoop
				iobjZukei.GetSizeHandles(mcolSizeHandles)
				iobjZukei = Nothing
				Call ChangeMode(2)
				objLead.ForceRepaint()
			' Modes 57 and 58 end a drag of one end of a dimension segment: 57 moves the start
			' (Value1, Value2) and 58 the end (Value3, Value4). Segments of one dimension are type
			' 43 figures with equal strStrings, numbered by lngValue8, and the neighbouring
			' segment's touching end moves by the same offset so the chain stays joined.
			Case 57, 58 '寸法移動ﾓｰﾄﾞとその補正伸柔
				'ポイントが領域内にあるかチェック
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					Call ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub

				End If

				UndoFileSet()
				For Each iobjZukei In mcolZukeis
					With iobjZukei
						'選択されている？
						If .blnSelect Then Exit For
					End With
				Next

				If mintCurrentMode = 57 Then
					'移動時
					lngXPre = iobjZukei.lngValue1
					lngYPre = iobjZukei.lngValue2
					iobjZukei_S = Nothing
					' The neighbour of a start point is the segment numbered one lower; segment 1
					' becomes its own neighbour.
					For Each iobjZukei_S In mcolZukeis
						With iobjZukei_S
							'図形タイプと属性チェック
							If .intType = 43 And .strStrings = iobjZukei.strStrings And .lngValue8 = iobjZukei.lngValue8 - 1 Then
								'Line情報
								Exit For
							End If
						End With
					Next
					If iobjZukei.lngValue8 = 1 Then
						iobjZukei_S = Nothing
						iobjZukei_S = iobjZukei
					End If
				Else
					'伸縮時
					lngXPre = iobjZukei.lngValue3
					lngYPre = iobjZukei.lngValue4
					iobjZukei_S = Nothing
					' For an end point the neighbour is the segment numbered one higher.
					For Each iobjZukei_S In mcolZukeis
						With iobjZukei_S
							'図形タイプと属性チェック
							If .intType = 43 And .strStrings = iobjZukei.strStrings And .lngValue8 = iobjZukei.lngValue8 + 1 Then
								'Line情報
								Exit For
							End If
						End With
					Next
				End If
				If iobjZukei_S.lngValue8 = iobjZukei.lngValue8 Then
				End If
				'(２)１と２の牒は寸法補助線のライン情報が異なる場合(補助線のライン指定変更)は
				'■移動伸縮の対象の寸法を移動する
				'■また、対象となる寸法の寸法補助線として指定されていた寸法の寸法補助線を
				'●自分に移動する（この場合寸法Noは１と同じＮｏとなる）

				If iobjZukei_S.strStrings <> iobjZukei.strStrings Then
					' If the neighbour found does not share strStrings, the selected figure stands
					' in for it; its lngValue8 then matches, so the neighbour updates below are
					' skipped.
					iobjZukei_S = Nothing
					iobjZukei_S = iobjZukei
				End If

				'移動量ＷＨをセット
				lngX = c2bX(X) - mlngStartX
				lngY = c2bY(Y) - mlngStartY
				If mintCurrentMode = 57 Then
					'移動時
					iobjZukei.lngValue1 = lngXPre + lngX
					iobjZukei.lngValue2 = lngYPre + lngY
					If Not (iobjZukei_S Is Nothing) Then
						If iobjZukei_S.strStrings = iobjZukei.strStrings Then
							If iobjZukei_S.lngValue8 = iobjZukei.lngValue8 Then
							Else
								iobjZukei_S.lngValue3 = iobjZukei_S.lngValue3 + lngX
								iobjZukei_S.lngValue4 = iobjZukei_S.lngValue4 + lngY
							End If
						End If
					End If
				Else
					'伸縮時
					iobjZukei.lngValue3 = lngXPre + lngX
					iobjZukei.lngValue4 = lngYPre + lngY
					If Not (iobjZukei_S Is Nothing) Then
						If iobjZukei_S.strStrings = iobjZukei.strStrings Then
							If iobjZukei_S.lngValue8 = iobjZukei.lngValue8 Then
							Else
								iobjZukei_S.lngValue1 = iobjZukei_S.lngValue1 + lngX
								iobjZukei_S.lngValue2 = iobjZukei_S.lngValue2 + lngY
							End If
						End If
					End If
				End If


				For intLoop = 1 To mcolSizeHandles.Count
					mcolSizeHandles.Remove(1)
				Next intLoop
				iobjZukei.GetSizeHandles(mcolSizeHandles)

				'寸法補助線の検索（寸法補助線は必ず１つ）
				intLine1 = 0
				' intLine1 becomes the highest lngValue8 among the segments of this dimension. The
				' For loop finishes with intLoop at Count + 1, so the Do exits after one pass.
				Do
					For intLoop = 1 To mcolZukeis.Count
						With CType(mcolZukeis.Item(intLoop), Zukei)
							If .intType = 43 And .strStrings = iobjZukei_S.strStrings Then
								If intLine1 < .lngValue8 Then intLine1 = CShort(.lngValue8)
							End If
						End With
					Next intLoop
					If intLoop = mcolZukeis.Count + 1 Then
						Exit Do
					End If
				Loop

				' The moved end is now tied to, or released from, a point of another owner in
				' frmMain.flexPoint. Column 0 holds the owning ID, column 1 the point number,
				' column 2 a kind text, columns 3 and 4 the coordinates, columns 7 and 8 the
				' linked ID and point number, and column 9 a link mark.
				If Not (iobjZukei_S Is Nothing) Then
					'寸法補助線を始点側に移動した時
					'座標が移動前と等しい端点があれば移動を解除する
					iMinDistanceX = 99999
					iMinDistanceY = 99999
					iMinPointNo = 0
					intStrID = 0 'MD用
					ReDim sPoint(-1)
					intLine = 0
					intPointNo0 = 0

					'キーは始点,終端,図形ｺｰﾄﾞ、寸法NO,座表
					intLC = basCommon.SplitStringByDelimiter(iobjZukei.strStrings, sPoint, ",")
					'ﾗｲﾝ情報
					intStrID = basCommon.CIntSafty(sPoint(6))

					' lngXPre and lngYPre now hold the moved end's new position.
					If mintCurrentMode = 57 Then
						lngXPre = iobjZukei.lngValue1
						lngYPre = iobjZukei.lngValue2
					Else
						lngXPre = iobjZukei.lngValue3
						lngYPre = iobjZukei.lngValue4
					End If
					'STR文字列
					strStr = iobjZukei.strStrings

					' 始点
					For ii = 1 To frmMain.flexPoint.Rows.Count - 1
						' The dimension's own row is its START row in mode 57 or its END row in
						' mode 58, found by the ID from field 6 of strStrings.
						If frmMain.flexPoint.Item(ii, 0) = intStrID Then
							If mintCurrentMode = 57 Then
								If frmMain.flexPoint.Item(ii, 2) = "START" Then
									iPoint = ii
									Exit For
								End If
							Else
								If frmMain.flexPoint.Item(ii, 2) = "END" Then
									iPoint = ii
									Exit For
								End If
							End If
						End If
					Next ii
					' Only the outer ends of the chain are linked: a start drag keeps iPoint only
					' on segment 1, and an end drag on segment 1 drops it when more than one
					' segment exists.
					If iPoint > 0 Then
						If mintCurrentMode = 57 Then
							If iobjZukei.lngValue8 > 1 Then iPoint = 0
						Else
							If iobjZukei.lngValue8 = 1 And intLine1 > 1 Then iPoint = 0
						End If

					End If
					If iPoint > 0 Then
						' A nonzero intLine means this end is already linked and names the other
						' row by ID and point number.
						intLine = CType(frmMain.flexPoint.Item(iPoint, 7), Short)
						intPointNo0 = CType(frmMain.flexPoint.Item(iPoint, 8), Short)
					End If

					' With several segments, an end drag whose neighbour is numbered below the
					' last, or whose own segment is below the last while the neighbour is not
					' segment 1, only writes a debug message and leaves the grid as it is.
					If intLine1 > 1 And iobjZukei_S.lngValue8 < intLine1 And (mintCurrentMode <> 57) Then '終端移動
						Debug.Print("A")
					ElseIf intLine1 > 1 And iobjZukei_S.lngValue8 <> 1 And iobjZukei.lngValue8 < intLine1 And (mintCurrentMode <> 57) Then
						Debug.Print("B")
					Else
						' An unlinked end looks for a point of another owner that lies under 10
						' from the new end on both axes once scaled by L_W.Ratio, has no link yet
						' (column 7 is 0), and whose flexBuzai row has a Floor equal to
						' L_W.ZumenID. A point whose owner lookup in flexBuzai returns -1 is also
						' accepted.
						If intLine = 0 Then
							For ii = 1 To frmMain.flexPoint.Rows.Count - 1

								'同一ﾌﾞﾛｯｸID
								If frmMain.flexPoint.Item(ii, 0) <> intStrID Then
									lngX = frmMain.flexPoint.Item(ii, 3)
									lngY = frmMain.flexPoint.Item(ii, 4)
									If Math.Abs(lngX - lngXPre) * L_W.Ratio < 10 And Math.Abs(lngY - lngYPre) * L_W.Ratio < 10 Then
										If frmMain.flexPoint.Item(ii, 7) = 0 Then '部品図作成されていない
											lngRet_b = -1
											intBuzaiTotal = 0 '2001/06/27
											lngRet_b = frmMain.flexBuzai.FindRow(CStr(frmMain.flexPoint.Item(ii, 0)), 1, 2, False, True, False) 'DTL List
											If lngRet_b <> -1 Then
												If basCommon.CIntSafty(frmMain.flexBuzai.Item(lngRet_b, basSetDuctA.BuzaiIndex.Floor)) <> L_W.ZumenID Then intBuzaiTotal = 1
											End If
											If intBuzaiTotal = 1 Then
											Else
												' A candidate replaces the best so far only when it
												' is no farther on both axes, and the 99999 start
												' accepts the first candidate. Example: new end
												' (100,100) with best (105,103); a row at (102,108)
												' is closer in X but farther in Y, so it is not
												' taken.
												If Math.Abs(lngXPre - lngX) <= Math.Abs(lngXPre - iMinDistanceX) And Math.Abs(lngYPre - lngY) <= Math.Abs(lngYPre - iMinDistanceY) Then
													iMinDistanceX = lngX
													iMinDistanceY = lngY
													iMinPointNo = ii
												End If
											End If
										End If
									End If
								End If
							Next ii
							If iMinPointNo > 0 And iPoint > 0 Then
								ii = iMinPointNo
								lngX = frmMain.flexPoint.Item(ii, 3)
								lngY = frmMain.flexPoint.Item(ii, 4)
								strID = frmMain.flexPoint.Item(ii, 2)
								' Kinds K, U and S are handled alike; kind L gets the same field
								' copy without the flexBuzai column 3 check, and any other kind
								' gets no copy.
								Select Case strID
									Case "K", "U"
										intKbn = 1
									Case "S"
										intKbn = 1
									Case Else
										intKbn = 0
								End Select
								If intKbn <> 0 Then '終端の場合
									'Line情報  strStr
									strLine_Str = "" '2000/09/21
									intBlock = CShort(frmMain.flexPoint.Item(ii, 0))
									intRet_b = 0
									intFloor = 0
									intRet_b = frmMain.flexBuzai.FindRow(CStr(intBlock), 1, 2, False, True, False)
									If intRet_b <> -1 Then
										strLine_Str = frmMain.flexBuzai.Item(intRet_b, 3)
										intFloor = basKikiFlg_N.Is_KukeiBuzai(basSetData.GetKikiFlg_N(strLine_Str))
										' When column 3 of the owner's flexBuzai row passes
										' Is_KukeiBuzai, columns 6, 11 and 12 of the point row are
										' filled from strStrings. A0 in field 7 copies field 8
										' plus zeros, A1 copies fields 8, 9 and 10, and anything
										' else copies field 2 plus zeros. RevZukeiSize_KUS runs
										' for the owner whenever its row was found.
										If intFloor > 0 Then
											ReDim sTEXT(-1)
											intErr = basCommon.SplitStringByDelimiter(strStr, sTEXT, ",")
											If sTEXT(7) = "A0" Then
												frmMain.flexPoint.Item(ii, 6) = sTEXT(8)
												frmMain.flexPoint.Item(ii, 11) = 0
												frmMain.flexPoint.Item(ii, 12) = 0
											ElseIf sTEXT(7) = "A1" Then
												frmMain.flexPoint.Item(ii, 6) = sTEXT(8)
												frmMain.flexPoint.Item(ii, 11) = sTEXT(9)
												frmMain.flexPoint.Item(ii, 12) = sTEXT(10)
											Else
												frmMain.flexPoint.Item(ii, 6) = sTEXT(2)
												frmMain.flexPoint.Item(ii, 11) = 0
												frmMain.flexPoint.Item(ii, 12) = 0

											End If
										End If
										RevZukeiSize_KUS(intBlock)
									End If
								Else
									Select Case strID
										Case "L"
											strLine_Str = ""
											intBlock = CShort(frmMain.flexPoint.Item(ii, 0))
											intRet_b = 0
											intFloor = 0
											intRet_b = frmMain.flexBuzai.FindRow(CStr(intBlock), 1, 2, False, True, False)
											If intRet_b <> -1 Then
												ReDim sTEXT(-1)
												intErr = basCommon.SplitStringByDelimiter(strStr, sTEXT, ",")
												If sTEXT(7) = "A0" Then
													frmMain.flexPoint.Item(ii, 6) = sTEXT(8)
													frmMain.flexPoint.Item(ii, 11) = 0
													frmMain.flexPoint.Item(ii, 12) = 0
												ElseIf sTEXT(7) = "A1" Then
													frmMain.flexPoint.Item(ii, 6) = sTEXT(8)
													frmMain.flexPoint.Item(ii, 11) = sTEXT(9)
													frmMain.flexPoint.Item(ii, 12) = sTEXT(10)
												Else
													frmMain.flexPoint.Item(ii, 6) = sTEXT(2)
													frmMain.flexPoint.Item(ii, 11) = 0
													frmMain.flexPoint.Item(ii, 12) = 0

												End If
												RevZukeiSize_KUS(intBlock)
											End If
									End Select
								End If
								' The link is written on both rows. The found point refers back to
								' this dimension with point number 1 for a start or 2 for an end
								' and mark R. The dimension's row takes the found owner, point
								' number and coordinates, and its column 9 takes column 4 of the
								' owner's first flexBuzai row.
								frmMain.flexPoint.Item(ii, 7) = intStrID
								If mintCurrentMode = 57 Then
									frmMain.flexPoint.Item(ii, 8) = 1
								Else
									frmMain.flexPoint.Item(ii, 8) = 2
								End If
								frmMain.flexPoint.Item(ii, 9) = "R"
								frmMain.flexPoint.Item(iPoint, 7) = frmMain.flexPoint.Item(ii, 0)
								frmMain.flexPoint.Item(iPoint, 8) = frmMain.flexPoint.Item(ii, 1)
								frmMain.flexPoint.Item(iPoint, 3) = lngX
								frmMain.flexPoint.Item(iPoint, 4) = lngY 'ﾎﾟｲﾝﾄ

								For intRet_f = 1 To frmMain.flexBuzai.Rows.Count - 1
									If frmMain.flexBuzai.Item(intRet_f, 2) = frmMain.flexPoint.Item(ii, 0) Then
										frmMain.flexPoint.Item(iPoint, 9) = frmMain.flexBuzai.Item(intRet_f, 4)
										Exit For
									End If
								Next intRet_f

								' The dragged end snaps to the found point's coordinates.
								If mintCurrentMode = 57 Then
									iobjZukei.lngValue1 = lngX
									iobjZukei.lngValue2 = lngY
								Else
									iobjZukei.lngValue3 = lngX
									iobjZukei.lngValue4 = lngY
								End If
							Else
								'２２３１連動させる 1999/10/15
								If iPoint > 0 Then
									' Without a candidate, the dimension's row only takes the new
									' coordinates.
									frmMain.flexPoint.Item(iPoint, 3) = lngXPre
									frmMain.flexPoint.Item(iPoint, 4) = lngYPre
								End If
							End If
						Else
							' An already linked end is released: its own row and the linked row
							' have columns 7 to 9 cleared, and its own row takes the new
							' coordinates.
							frmMain.flexPoint.Item(iPoint, 7) = 0
							frmMain.flexPoint.Item(iPoint, 8) = 0
							frmMain.flexPoint.Item(iPoint, 9) = ""
							frmMain.flexPoint.Item(iPoint, 3) = lngXPre
							frmMain.flexPoint.Item(iPoint, 4) = lngYPre
							For ii = 1 To frmMain.flexPoint.Rows.Count - 1
								If frmMain.flexPoint.Item(ii, 0) = intLine Then
									If frmMain.flexPoint.Item(ii, 1) = intPointNo0 Then
										iPoint = ii
										Exit For
									End If
								End If
							Next ii
							frmMain.flexPoint.Item(iPoint, 7) = 0
							frmMain.flexPoint.Item(iPoint, 8) = 0
							frmMain.flexPoint.Item(iPoint, 9) = ""
						End If
					End If
				End If

				frmMain.mintDuctCalc = 0

				iobjZukei = Nothing
				Call ChangeMode(2)
				objLead.ForceRepaint()
			' Modes 72 and 73 repeat the chain logic of 57 and 58 for type 53 figures, matching
			' neighbours by lngValue8 alone, without comparing strStrings or touching the point
			' grid.
			Case 72, 73 '縮尺移動ﾓｰﾄﾞとその伸柔
				'ポイントが領域内にあるかチェック
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					Call ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()

				For Each iobjZukei In mcolZukeis
					With iobjZukei
						'選択されている？
						If .blnSelect Then Exit For
					End With
				Next

				If mintCurrentMode = 72 Then
					'移動時
					lngXPre = iobjZukei.lngValue1
					lngYPre = iobjZukei.lngValue2

					iobjZukei_S = Nothing

					'図形タイプと属性チェック
					For Each iobjZukei_S In mcolZukeis
						With iobjZukei_S
							If .intType = 53 And
									iobjZukei_S.lngValue8 = iobjZukei.lngValue8 - 1 Then '縮尺

								Exit For
							End If
						End With

					Next
				Else
					'伸縮時
					lngXPre = iobjZukei.lngValue3
					lngYPre = iobjZukei.lngValue4

					iobjZukei_S = Nothing

					'図形タイプと属性チェック
					For Each iobjZukei_S In mcolZukeis
						With iobjZukei_S
							If .intType = 53 And
									iobjZukei_S.lngValue8 = iobjZukei.lngValue8 + 1 Then '縮尺

								Exit For
							End If
						End With

					Next
				End If
				If iobjZukei_S.lngValue8 = iobjZukei.lngValue8 Then
				End If

				'移動量ＷＨをセット
				lngX = c2bX(X) - mlngStartX
				lngY = c2bY(Y) - mlngStartY
				If mintCurrentMode = 72 Then
					'移動時
					iobjZukei.lngValue1 = lngXPre + lngX
					iobjZukei.lngValue2 = lngYPre + lngY
					If Not (iobjZukei_S Is Nothing) Then
						If iobjZukei_S.lngValue8 = iobjZukei.lngValue8 Then
						Else

							iobjZukei_S.lngValue3 = iobjZukei_S.lngValue3 + lngX
							iobjZukei_S.lngValue4 = iobjZukei_S.lngValue4 + lngY
						End If

					End If
				Else
					'伸縮時
					iobjZukei.lngValue3 = lngXPre + lngX
					iobjZukei.lngValue4 = lngYPre + lngY
					If Not (iobjZukei_S Is Nothing) Then
						If iobjZukei_S.lngValue8 = iobjZukei.lngValue8 Then
						Else

							iobjZukei_S.lngValue1 = iobjZukei_S.lngValue1 + lngX
							iobjZukei_S.lngValue2 = iobjZukei_S.lngValue2 + lngY
						End If

					End If
				End If

				For intLoop = 1 To mcolSizeHandles.Count
					mcolSizeHandles.Remove(1)
				Next intLoop
				iobjZukei.GetSizeHandles(mcolSizeHandles)
				iobjZukei = Nothing
				Call ChangeMode(2)
				objLead.ForceRepaint()
			' Mode 40 shifts the origin and applies the same base-line snapping as mode 31, then
			' updates the point grid and linked line figures in the same way.
			Case 40 '前図参照移動
				'前図参照移動は図形移動ｽﾞｰﾑのみ
				'ポイントが領域内にあるかチェック
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					Call ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()
				For Each iobjZukei In mcolZukeis
					With iobjZukei
						If .blnSelect Then Exit For
					End With
				Next

				'図形Size、Kirikae
				iobjZukei.lngValue1 = iobjZukei.lngValue1 - mlngStartX + c2bX(X)
				iobjZukei.lngValue2 = iobjZukei.lngValue2 - mlngStartY + c2bY(Y)

				If BaseLine.SW = 1 Then
					If BaseLine.ZumenID = L_W.ZumenID Then
						ReDim strLine(-1)
						intLC = basCommon.SplitStringByDelimiter(iobjZukei.strStrings, strLine, ",")
						If basCommon.CIntSafty(strLine(6)) = BaseLine.BuzaiID Then
							BaseLine.Base_X = iobjZukei.lngValue1
							BaseLine.Base_Y = iobjZukei.lngValue2
						Else
							If Math.Abs(iobjZukei.lngValue1 - BaseLine.Base_X) * L_W.Ratio < 10 Then
								iobjZukei.lngValue1 = BaseLine.Base_X
							End If
							If Math.Abs(iobjZukei.lngValue2 - BaseLine.Base_Y) * L_W.Ratio < 10 Then
								iobjZukei.lngValue2 = BaseLine.Base_Y
							End If
						End If
					End If
				End If

				For intLoop = 1 To mcolSizeHandles.Count
					mcolSizeHandles.Remove(1)
				Next intLoop
				iobjZukei.GetSizeHandles(mcolSizeHandles)
				objLead.ForceRepaint()
				'ポイント移動（部材Idをキー）
				ReDim strPoint(-1)
				lngPointX = basCommon.SplitStringByDelimiter(iobjZukei.strStrings, strPoint, ",")
				intBuzaiID = basCommon.CIntSafty(strPoint(6))
				lngPointY = -1
				lngPointY = frmMain.flexPoint.FindRow(CStr(intBuzaiID), 1, 0, False, True, False) 'PointList

				If lngPointY > 0 Then
					intRet = lngPointY

					'移動量
					For intPoint = 0 To 20
						If iobjZukei.RAPointWork(intPoint).X <> 0 Then
							'図形座標
							frmMain.flexPoint.Item(intRet, 3) = iobjZukei.RAPointWork(intPoint).X
							frmMain.flexPoint.Item(intRet, 4) = iobjZukei.RAPointWork(intPoint).Y
							If frmMain.flexPoint.Item(intRet, 9) = "R" Then '相手方が直線
								'終端を求める
								intLine = CType(frmMain.flexPoint(intRet, 7), Short)
								intPointNo0 = CType(frmMain.flexPoint(intRet, 8), Short)

								For intRet_f = 1 To frmMain.flexPoint.Rows.Count - 1
									If frmMain.flexPoint.Item(intRet_f, 0) = intLine And frmMain.flexPoint.Item(intRet_f, 1) = intPointNo0 Then
										intPointX2 = CType(frmMain.flexPoint.Item(intRet_f, 3), Short)
										intPointY2 = CType(frmMain.flexPoint.Item(intRet_f, 4), Short)
										'図形座標
										frmMain.flexPoint.Item(intRet_f, 3) = iobjZukei.RAPointWork(intPoint).X
										frmMain.flexPoint.Item(intRet_f, 4) = iobjZukei.RAPointWork(intPoint).Y
										'座標変えるか判定
										'移動前座標と一致の場合
										'終端点か判定　一致の場合
										'変更（新座標）
										For Each iobjZukei_DT In mcolZukeis
											With iobjZukei_DT
												If .intType = 43 Then
													lngPointX = basCommon.SplitStringByDelimiter(.strStrings, strPoint, ",")
													intBuzaiID = basCommon.CIntSafty(strPoint(6))
													If strPoint(6) = intLine Then
														If intPointX2 = .lngValue1 And intPointY2 = .lngValue2 Then
															.lngValue1 = iobjZukei.RAPointWork(intPoint).X
															.lngValue2 = iobjZukei.RAPointWork(intPoint).Y
															Exit For
														ElseIf intPointX2 = .lngValue3 And intPointY2 = .lngValue4 Then 'ﾀﾞｸﾄ始点側
															.lngValue3 = iobjZukei.RAPointWork(intPoint).X
															.lngValue4 = iobjZukei.RAPointWork(intPoint).Y
															Exit For
														End If
													End If
												End If
											End With
										Next
										Exit For
									End If
								Next intRet_f

							End If

							intRet = intRet + 1
							If intRet = frmMain.flexPoint.Rows.Count Then
								frmMain.flexPoint.Rows.Count = frmMain.flexPoint.Rows.Count + 1 '1行追加
							End If
						End If
					Next intPoint

				End If

				frmMain.mintDuctCalc = 0


				iobjZukei = Nothing
				Call ChangeMode(2)
				objLead.ForceRepaint()
			' Modes 41 to 43 move points as 47 to 49 do, while 44 to 46 change Value5 and Value6
			' and hold them at 10 or more.
			Case 41 To 46 '前図参照
				'前図参照はボタン０以外の場合
				'ポイントが領域内にあるかチェック
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					Call ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()

				For Each iobjZukei In mcolZukeis
					With iobjZukei
						'選択されている？
						If .blnSelect Then Exit For
					End With
				Next

				' intMODE is -1 when Value3 lies left of Value1, so a horizontal drag then changes
				' Value5 in the opposite sense. Example: Value1 100 and Value3 50 with a drag of
				' +20 lower Value5 by 20.
				If iobjZukei.lngValue3 < iobjZukei.lngValue1 Then
					intMODE = -1
				Else
					intMODE = 1
				End If

				Select Case mintCurrentMode
					Case 41
						'図形Size、Kirikae
						iobjZukei.lngValue1 = iobjZukei.lngValue1 - mlngStartX + c2bX(X)
						iobjZukei.lngValue2 = iobjZukei.lngValue2 - mlngStartY + c2bY(Y)
						iobjZukei.lngValue3 = iobjZukei.lngValue3 - mlngStartX + c2bX(X)
						iobjZukei.lngValue4 = iobjZukei.lngValue4 - mlngStartY + c2bY(Y)
					Case 42 '前図参照/KGM
						'図形Size、Kirikae
						iobjZukei.lngValue1 = iobjZukei.lngValue1 - mlngStartX + c2bX(X)
						iobjZukei.lngValue2 = iobjZukei.lngValue2 - mlngStartY + c2bY(Y)
					Case 43 '前図参照/ZUKEI
						'図形Size、Kirikae
						iobjZukei.lngValue3 = iobjZukei.lngValue3 - mlngStartX + c2bX(X)
						iobjZukei.lngValue4 = iobjZukei.lngValue4 - mlngStartY + c2bY(Y)
					Case 44 '前図参照/IDO_ZOOM
						'長さ
						iobjZukei.lngValue5 = iobjZukei.lngValue5 + intMODE * (c2bX(X) - mlngStartX)
						'幅小の場合ｶｯﾄ。
						If iobjZukei.lngValue5 < 10 Then iobjZukei.lngValue5 = 10
					Case 45
						'長さ・高さ
						iobjZukei.lngValue5 = iobjZukei.lngValue5 + intMODE * (c2bX(X) - mlngStartX)
						iobjZukei.lngValue6 = iobjZukei.lngValue6 - mlngStartY + c2bY(Y)
						If iobjZukei.lngValue5 < 10 Then iobjZukei.lngValue5 = 10
						If iobjZukei.lngValue6 < 10 Then iobjZukei.lngValue6 = 10
					Case 46
						'高さ
						iobjZukei.lngValue6 = iobjZukei.lngValue6 - mlngStartY + c2bY(Y)
						If iobjZukei.lngValue6 < 10 Then iobjZukei.lngValue6 = 10
				End Select
				For intLoop = 1 To mcolSizeHandles.Count
					mcolSizeHandles.Remove(1)
				Next intLoop
				iobjZukei.GetSizeHandles(mcolSizeHandles)
				iobjZukei = Nothing
				Call ChangeMode(2)
				objLead.ForceRepaint()
			' Mode 56 adds the drag offset straight to Value5 and Value6 of the selected figure.
			Case 56 '２１分割寸法でコーナー右以外用
				'ポイントが領域内にあるかチェック
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					Call ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()

				For Each iobjZukei In mcolZukeis
					With iobjZukei
						'選択されている？
						If .blnSelect Then Exit For
					End With
				Next

				lngW = iobjZukei.lngValue5
				lngH = iobjZukei.lngValue6

				lngX = c2bX(X) - mlngStartX
				lngY = c2bY(Y) - mlngStartY

				iobjZukei.lngValue5 = lngW + lngX
				iobjZukei.lngValue6 = lngH + lngY
				For intLoop = 1 To mcolSizeHandles.Count
					mcolSizeHandles.Remove(1)
				Next intLoop
				iobjZukei.GetSizeHandles(mcolSizeHandles)
				iobjZukei = Nothing
				Call ChangeMode(2)
				objLead.ForceRepaint()
			' Mode 71 applies the same direct size change as mode 56.
			Case 71 'コーナー右用
				'ポイントが領域内にあるかチェック
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					Call ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()

				For Each iobjZukei In mcolZukeis
					With iobjZukei
						'選択されている？
						If .blnSelect Then Exit For
					End With
				Next

				lngW = iobjZukei.lngValue5
				lngH = iobjZukei.lngValue6

				lngX = c2bX(X) - mlngStartX
				lngY = c2bY(Y) - mlngStartY

				iobjZukei.lngValue5 = lngW + lngX
				iobjZukei.lngValue6 = lngH + lngY
				For intLoop = 1 To mcolSizeHandles.Count
					mcolSizeHandles.Remove(1)
				Next intLoop
				iobjZukei.GetSizeHandles(mcolSizeHandles)
				iobjZukei = Nothing
				Call ChangeMode(2)
				objLead.ForceRepaint()
			' Modes 67 and 68 follow the chain logic of 57 and 58 for type 46 segments. The match
			' is re-tested after each search, so when no neighbour qualifies iobjZukei_S becomes
			' Nothing and only the selected figure moves.
			Case 67, 68 '移動・伸縮終了処理
				'ポイントが領域内にあるかチェック
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > objLead.BitmapWidth Or c2bY(Y) > objLead.BitmapHeight Then
					Call ChangeMode(2)
					objLead.ForceRepaint()
					Exit Sub
				End If

				UndoFileSet()

				For Each iobjZukei In mcolZukeis
					With iobjZukei
						'選択されている？
						If .blnSelect Then Exit For
					End With
				Next

				If mintCurrentMode = 67 Then
					'移動時
					lngXPre = iobjZukei.lngValue1
					lngYPre = iobjZukei.lngValue2
					For Each iobjZukei_S In mcolZukeis
						With iobjZukei_S
							'図形タイプと属性チェック
							If .intType = 46 And .strStrings = iobjZukei.strStrings And .lngValue8 = iobjZukei.lngValue8 - 1 Then
								'Line情報
								Exit For
							End If
						End With
					Next
					If Not (iobjZukei_S.intType = 46 And iobjZukei_S.strStrings = iobjZukei.strStrings And iobjZukei_S.lngValue8 = iobjZukei.lngValue8 - 1) Then
						iobjZukei_S = Nothing
					End If
				Else
					'伸縮時
					lngXPre = iobjZukei.lngValue3
					lngYPre = iobjZukei.lngValue4
					For Each iobjZukei_S In mcolZukeis
						With iobjZukei_S
							'図形タイプと属性チェック
							If .intType = 46 And .strStrings = iobjZukei.strStrings And .lngValue8 = iobjZukei.lngValue8 + 1 Then
								'Line情報
								Exit For
							End If
						End With
					Next
					If Not (iobjZukei_S.intType = 46 And iobjZukei_S.strStrings = iobjZukei.strStrings And iobjZukei_S.lngValue8 = iobjZukei.lngValue8 + 1) Then
						iobjZukei_S = Nothing
					End If
				End If

				'移動量ＷＨをセット
				lngX = c2bX(X) - mlngStartX
				lngY = c2bY(Y) - mlngStartY
				If mintCurrentMode = 67 Then
					'移動時
					iobjZukei.lngValue1 = lngXPre + lngX
					iobjZukei.lngValue2 = lngYPre + lngY
					If Not (iobjZukei_S Is Nothing) Then
						' The neighbour's end that touches the moved start shifts by the same
						' offset, so the two stay joined.
						iobjZukei_S.lngValue3 = iobjZukei_S.lngValue3 + lngX
						iobjZukei_S.lngValue4 = iobjZukei_S.lngValue4 + lngY
					End If
				Else
					'伸縮時
					iobjZukei.lngValue3 = lngXPre + lngX
					iobjZukei.lngValue4 = lngYPre + lngY
					If Not (iobjZukei_S Is Nothing) Then
						iobjZukei_S.lngValue1 = iobjZukei_S.lngValue1 + lngX
						iobjZukei_S.lngValue2 = iobjZukei_S.lngValue2 + lngY
					End If
				End If

				For intLoop = 1 To mcolSizeHandles.Count
					mcolSizeHandles.Remove(1)
				Next intLoop
				iobjZukei.GetSizeHandles(mcolSizeHandles)

				iobjZukei = Nothing
				Call ChangeMode(2)
				objLead.ForceRepaint()
			Case Else
		End Select

	End Sub

End Module
