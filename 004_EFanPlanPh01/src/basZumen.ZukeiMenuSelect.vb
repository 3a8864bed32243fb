' Handles toolbar clicks for the drawing view in the selected tab. Fit buttons resize the LEAD
' control's destination rectangle and record the scale type, and the select and zoom buttons
' switch the editing mode. ZukeiMenuSelect first drops most buttons while range mode
' (mcintRangeMode = 1) is on, then sends the rest to ZoomAlign or ChangeMode. ChangeMode tidies
' the shapes in mcolZukeis when leaving mode 2, sets the rubber band and cursor, and only then
' stores the new mode in mintCurrentMode.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module basZumen



	Public Sub ZoomAlign(ByVal Button As ToolStripButton)

		Dim Item As Short = frmMain.TabControl.SelectedIndex
		Dim ald As AxTalsaZa.AxLEAD
		ald = frmMain.leadMain(Item)
		Dim tlbMain As System.Windows.Forms.ToolStrip
		tlbMain = frmMain.tlbMain

		' intScaleType is 1-based and indexes the toolbar, so scale type 2 maps to item 1; the old
		' button is unchecked before a case may change the type.
		CType(tlbMain.Items(gIni.intScaleType - 1), ToolStripButton).Checked = False
		Select Case Button.Name

			Case "AlignSource", "ToolStripButton0"
				With ald
					If .Bitmap Then
						'指定矩形とイメージの大きさが違う場合、合わせなおす
						.SetDstRect(0, 0, .BitmapWidth, .BitmapHeight)
						.SetDstClipRect(.DstLeft, .DstTop, .DstWidth, .DstHeight)
					End If
					.PaintSizeMode = 0
				End With
				gIni.intScaleType = 1
			Case "AlignAll"
				With ald
					If .Bitmap Then
						' The axis with the larger image-to-control ratio limits the fit. For a
						' 1000x2000 bitmap in a 500x500 control, 2 < 4, so the height is kept and
						' the rectangle is 250x500.
						If .BitmapWidth / .Width < .BitmapHeight / .Height Then
							.SetDstRect(0, 0, .Height * .BitmapWidth / .BitmapHeight, .Height)
						Else
							.SetDstRect(0, 0, .Width, .Width * .BitmapHeight / .BitmapWidth)
						End If
						.SetDstClipRect(.DstLeft, .DstTop, .DstWidth, .DstHeight)
					End If
					.PaintSizeMode = 3
				End With
				gIni.intScaleType = 2
			Case "AlignWidth"
				With ald
					If .Bitmap Then
						' Both branches set the width to the control width and scale the height by
						' the bitmap's aspect. intScaleType is left as it was, so the same button
						' is checked again below.
						If .BitmapWidth / .Width < .BitmapHeight / .Height Then
							.SetDstRect(0, 0, .Width, .Width * .BitmapHeight / .BitmapWidth)
						Else
							.SetDstRect(0, 0, .Width, .Width * .BitmapHeight / .BitmapWidth)
						End If
						.SetDstClipRect(.DstLeft, .DstTop, .DstWidth, .DstHeight)
					End If
					.PaintSizeMode = 2
				End With
		End Select
		'ボタン制御
		CType(tlbMain.Items(gIni.intScaleType - 1), ToolStripButton).Checked = True

	End Sub

	Public Sub ZukeiMenuSelect(ByVal Button As System.Windows.Forms.ToolStripButton)

		Dim Item As Short = frmMain.TabControl.SelectedIndex

		Dim ald As AxTalsaZa.AxLEAD
		ald = frmMain.leadMain(Item)

		Dim Zkz As Zukei
		Dim intNextChuui As Short

		' In range mode the listed buttons return here without acting, while fit, select, zoom and
		' Delete fall through.
		If mcintRangeMode = 1 Then
			Select Case Button.Name
				Case "AlignSource", "AlignAll", "AlignWidth", "ToolStripButton0"

				Case "SelectNow"
					'選択
				Case "Zoom"

				Case "SelectNext"
					Exit Sub
				Case "Copy"
					Exit Sub
				Case "Paste"
					Exit Sub
				Case "Delete"
					'ミミ消し削除
					Dim lngGroopNo As Short
					' Only the first selected shape is checked; if its group is 500, Delete is
					' refused.
					For Each Zkz In mcolZukeis

						If Zkz.blnSelect = True Then
							If Zkz.lngGroopNo = 500 Then
								' ミミ消し
								lngGroopNo = 1
							End If
							Exit For
						End If
					Next Zkz

					If lngGroopNo = 1 Then

						Exit Sub
					End If

				Case "RotateL", "RotateL45"
					Exit Sub
				Case "RotateR", "RotateR45"

					Exit Sub

				Case "TextEdit"
					'文字入力・編集
					Exit Sub

				Case "SymbolFan"
					Exit Sub
				Case "SymbolFan2"
					Exit Sub

				Case "SymbolFan3"
					Exit Sub
				Case "SymbolFan4"
					Exit Sub
				Case "SymbolFan5"
					Exit Sub
				Case "SymbolFan6"
					Exit Sub
				Case "SymbolFan7"
					Exit Sub
				Case "SymbolFan8"
					Exit Sub
				Case "Ventilation0"
					Exit Sub
				Case "Ventilation1"
					Exit Sub
				Case "Ventilation2"
					Exit Sub
				Case "Box"
					Exit Sub
				Case "Box2"
					Exit Sub

				Case "Box3"
					Exit Sub


				Case "Line"
					Exit Sub
				Case "Arrow"
					Exit Sub
				Case "FatLine"
					Exit Sub
				Case "FatLine2"
					Exit Sub

				Case "Bezier"
					'婦ベジェ
					Exit Sub
				Case "Bezier2"
					Exit Sub

				Case "EditText"
					Exit Sub

			End Select
		End If
		'表示の選択　単一

		Dim MenuIndex As Short = 4

		Select Case Button.Name
			Case "AlignSource", "AlignAll", "AlignWidth", "ToolStripButton0"
				ZoomAlign(Button)
				ald.ForceRepaint()
			Case "SelectNow"
				CType(frmMain.tlbMain.Items(MenuIndex), ToolStripButton).Checked = False
				' In phases 4 and 5, selecting switches to mode 3, which turns on the rubber band,
				' instead of mode 0.
				If L_W.PhaseNo = 5 Or L_W.PhaseNo = 4 Then
					ChangeMode(3)
				Else
					ChangeMode(0)
					ald.ForceRepaint()
				End If
				CType(frmMain.tlbMain.Items(MenuIndex - 1), ToolStripButton).Checked = True
			Case "Zoom"
				CType(frmMain.tlbMain.Items(MenuIndex - 1), ToolStripButton).Checked = False
				ChangeMode(1)
				CType(frmMain.tlbMain.Items(MenuIndex), ToolStripButton).Checked = True
		End Select

	End Sub
	Public Sub ChangeMode(ByRef intMode As Short)
		Dim Item As Short = frmMain.TabControl.SelectedIndex
		' With no tab selected, nothing changes and the current mode is kept.
		If Item = -1 Then
			Exit Sub
		End If
		Dim ald As AxTalsaZa.AxLEAD
		ald = frmMain.leadMain(Item)

		Dim tlbMain As System.Windows.Forms.ToolStrip


		Dim Zkz As Zukei
		Zkz = Nothing

		If mintCurrentMode = 2 Then


			' Leaving mode 2 for a mode below 30 deselects only the first selected shape.
			If intMode < 30 Then
				For Each Zkz In mcolZukeis
					If Zkz.blnSelect = True Then
						Zkz.blnSelect = False
						Exit For
					End If
				Next Zkz

				Zkz = Nothing
				If mcintRangeMode = 1 Then
					Dim i As Short
					' The loop runs backward so Remove(i) does not shift items not yet visited. It
					' drops type 44 shapes and type 0 shapes in group 8888, and moves other group
					' 8888 shapes back to group 0.
					For i = mcolZukeis.Count To 1 Step -1
						Zkz = mcolZukeis(i)
						If Zkz.intType = 44 Then
							mcolZukeis.Remove(i)
							Zkz = Nothing
						ElseIf Zkz.intType = 0 And Zkz.lngGroopNo = 8888 Then
							mcolZukeis.Remove(i)
							Zkz = Nothing
						Else
							If Zkz.blnSelect = True Then Zkz.blnSelect = False
							If Zkz.lngGroopNo = 8888 Then Zkz.lngGroopNo = 0
						End If
						Zkz = Nothing
					Next i
					mcintRangeMode = 0
				End If
			End If
		End If

		'描画
		If intMode = 3 Or intMode = 4 Or intMode = 5 Or intMode = 63 Then
			ald.AutoRubberBand = True
		Else
			ald.AutoRubberBand = False
		End If

		Select Case intMode
			Case 3 To 29, 63, 65, 69, 70
				ald.MousePointer = 2

			Case 1
				ald.MousePointer = 99

			Case 30, 31, 40, 41, 47, 50, 55
				ald.MousePointer = 15

			' These modes keep whatever cursor was already set.
			Case 32 To 39, 42 To 46, 48, 49, 51 To 54, 56 To 58, 67, 68
			Case 71, 72, 73
			Case Else
				ald.MousePointer = 0
		End Select


		tlbMain = frmMain.tlbMain
		' The mode is stored last, so the check of mintCurrentMode above still sees the previous
		' mode.
		mintCurrentMode = intMode
	End Sub
End Module
