' Handles a mouse press on the active tab's drawing control, branching on the module's current
' mode (mintCurrentMode). In idle mode it picks the topmost shape under the cursor using a fixed
' type priority, syncs the system grid to that shape, expands a grouped pick into a lime range box
' and switches to selected mode. In selected mode a press starts a handle drag or a body drag, or
' clears the selection. The drawing modes record a start point and move to their follow-on mode,
' while the segment modes add one shape per left click and finish on any other button. Shapes live
' in mcolZukeis and handles in mcolSizeHandles, duct runs are mirrored into the flexBuzai and
' flexPoint grids, and most paths end with ChangeMode and ForceRepaint.
Option Strict Off
Option Explicit On

Partial Module basZumen
	
	''' <summary>
	''' X and Y arrive in control coordinates and are turned into bitmap coordinates with c2bX/c2bY.
	''' Button 1 is treated as the left button and 2 as the right one. The segment modes may rewrite
	''' X and Y when an end point is corrected.
	''' </summary>
	Public Sub LEAD_MouseDown(ByRef Button As Short, ByRef Shift As Short, ByRef X As Integer, ByRef Y As Integer)
		Dim sh As SizeHandle = Nothing
		Dim i, j, k, l, bx0, by0, bx1, by1 As Integer
		Dim mfsType As Short
		Dim u As Zukei = Nothing
		
		Dim rw, row As Short
		Dim buf() As String
		Dim f As Boolean
		Dim RetrySW As Short
		
		Dim idx As Short
		Dim lead As AxTalsaZa.AxLEAD
		
		Dim srow As Short
		Dim buf2() As String
		Dim j2 As Integer
		Dim buf3 As String
		Dim Hintai As Short
		Dim Use_Buzai As String
		Dim PointType As String
		Dim BuzaiNo As Short
		
		Dim s1, s2 As Integer
		
		Dim Ox1, Oy1, Ox2, Oy2 As Integer
		Dim Hosei1, Hosei2 As Short
		
		Dim Ratio_X, Ratio_Y As Double
		Dim A0 As Short
		Dim Ductsyurui As String
		Dim BuzaiCode As String
		
		Dim Ratio As Short
		Dim Ratio2 As Short
		Dim a5 As Short
		
		Dim i3 As Integer
		Dim R_size As Short
		
		Dim Ox3 As Integer
		Dim Oy3 As Integer
		
		Dim rw2 As Short
		
		' Highest segment number found among the run's shapes when the run is ended.
		Dim RenZokuSU_TenBack As Short
		Dim buf4 As String
		Dim buf5 As String
		Dim Buzai0, Buzai1 As Integer
		
		Dim u2 As Zukei
		
		' The control is chosen by the selected tab index, so every conversion and repaint below
		' works on that tab's control.
		idx = frmMain.TabControl.SelectedIndex
		lead = frmMain.leadMain(idx)
		Select Case mintCurrentMode
			Case 0
				' Idle mode: a selection is only made once L_W.PhaseNo is 4 or more, on a press
				' other than button 2, and with at least one shape present.
				If L_W.PhaseNo < 4 Then
					Exit Sub
				End If
				If Button = 2 Then
					Exit Sub
				End If
				If mcolZukeis.Count = 0 Then
					Exit Sub
				End If
				
				Ox1 = c2bX(X)
				Oy1 = c2bY(Y)
				
				'全図形の選択を解除
				For rw = 1 To mcolZukeis.Count
					u = CType(mcolZukeis.Item(rw), Zukei)
					If u.blnSelect Then
						u.blnSelect = False
					End If
					u = Nothing
				Next rw
				
				' Hit priority is type 18 first, then 17 or 26, then the remaining types, then
				' type 4. Each pass walks the collection backwards, so the shape added last (drawn
				' on top) wins. f tells whether a pass found a hit, and u is left on the hit
				' shape.
				f = False
				For rw = mcolZukeis.Count To 1 Step -1
					u = CType(mcolZukeis.Item(rw), Zukei)
					
					If u.intType = 18 Then
						If u.HitTest(Ox1, Oy1) Then
							f = True
							Exit For
						End If
					End If
					u = Nothing
				Next rw
				
				If f = False Then
					For rw = mcolZukeis.Count To 1 Step -1
						u = CType(mcolZukeis.Item(rw), Zukei)
						
						If u.intType = 17 Or u.intType = 26 Then
							If u.HitTest(Ox1, Oy1) Then
								f = True
								Exit For
							End If
						End If
						u = Nothing
					Next rw
				End If
				
				If f = False Then
					RetrySW = 0
					Do 
						For rw = mcolZukeis.Count To 1 Step -1
							u = CType(mcolZukeis.Item(rw), Zukei)
							
							' In the general pass a hit counts if it is a group-8888 shape of type
							' 0 or 44, or a type-0 shape with empty or ",," strings (which is
							' pulled into group 8888 here), or a shape whose first comma field
							' equals the current L_W.ZumenID. Shapes of other drawings are passed
							' over.
							If u.intType <> 4 And u.intType <> 18 And u.intType <> 17 And u.intType <> 26 Then
								If u.HitTest(Ox1, Oy1) Then
									If u.lngGroopNo = 8888 And (u.intType = 0 Or u.intType = 44) Then
										f = True
										Exit For
									Else
										buf = New String(-1){}
										basCommon.SplitStringByDelimiter(u.strStrings, buf, ",")
										
										If u.intType = 0 And (u.strStrings = "" Or u.strStrings = ",,") Then
											u.lngGroopNo = 8888
											f = True
											Exit For
										ElseIf buf(0) = L_W.ZumenID Then
											f = True
											Exit For
										End If
									End If
								End If
							End If
							
							u = Nothing
						Next rw
						
						' When the shape found has "v" or "h" in its second field, a type-43
						' segment under the cursor takes precedence. If none is hit, RetrySW
						' becomes 1 and the general pass runs again; it finds the same shape, and
						' the Else branch then ends the loop because RetrySW is no longer 0.
						If f = True And RetrySW = 0 Then
							If u.strStrings = "" Then
								Exit Do
							End If
							buf = New String(-1){}
							basCommon.SplitStringByDelimiter(u.strStrings, buf, ",")
							If buf(1) = "v" Or buf(1) = "h" Then
							Else
								Exit Do
							End If
							
							f = False
							For rw = mcolZukeis.Count To 1 Step -1
								u = CType(mcolZukeis.Item(rw), Zukei)
								If u.intType = 43 Then
									If u.HitTest(Ox1, Oy1) Then
										f = True
										Exit For
									End If
								End If
								u = Nothing
							Next rw
							If f Then
								Exit Do
							Else
								RetrySW = 1
							End If
						Else
							Exit Do
						End If
					Loop 
				End If
				
				' Type 4 is tried last, so any other shape lying over it is picked first.
				If f = False Then
					For rw = mcolZukeis.Count To 1 Step -1
						u = CType(mcolZukeis.Item(rw), Zukei)
						If u.intType = 4 Then
							If u.HitTest(Ox1, Oy1) Then
								f = True
								Exit For
							End If
						End If
						u = Nothing
					Next rw
				End If
				
				' With nothing under the cursor the mode stays idle, and the selections cleared
				' above are not repainted here.
				If f = False Then
					Exit Sub
				End If
				
				' u still refers to the hit shape because each search pass exits before clearing
				' it.
				u.blnSelect = True
				
				' A positive group number becomes the active group; zero or a negative number
				' means no group.
				If u.lngGroopNo > 0 Then
					mlngGroopNo = u.lngGroopNo
				Else
					mlngGroopNo = 0
				End If
				
				' Group-8888 type-0 shapes carry no system link. For other shapes, comma field 6
				' of strStrings holds the ID that is looked up in column 9 of flexSystem. On a
				' miss, the PAC composition data is loaded, and its HontBuzaiID is tried instead
				' when PAC_Kousei.SW is 1.
				If u.lngGroopNo = 8888 And u.intType = 0 Then
				Else
					buf2 = New String(-1){}
					basCommon.SplitStringByDelimiter(u.strStrings, buf2, ",")
					
					Hintai = CShort(buf2(6))
					srow = CShort(frmMain.flexSystem.FindRow(CStr(Hintai), 1, 9, False, True, False))
					If srow <> -1 Then
						' While the row changes, Tag reads "Symbol_Click" and redraw is off; Tag
						' returns to "Start" afterwards. mintHontaiID is read from column 8 of the
						' newly selected row.
						frmMain.Tag = "Symbol_Click"
						frmMain.flexSystem.Redraw = False
						frmMain.flexSystem.Row = srow
						mintHontaiID = frmMain.flexSystem.Item(frmMain.flexSystem.Row, 8)
						frmMain.Tag = "Start"
						frmMain.flexSystem.Redraw = True
					End If
					If srow = -1 Then
						Get_KouseiPAC_Data((Hintai))
						If PAC_Kousei.SW = 1 Then
							srow = CShort(frmMain.flexSystem.FindRow(CStr(PAC_Kousei.HontBuzaiID), 1, 9, False, True, False))
							If srow <> -1 Then
								frmMain.Tag = "Symbol_Click"
								frmMain.flexSystem.Redraw = False
								frmMain.flexSystem.Row = srow
								mintHontaiID = frmMain.flexSystem.Item(frmMain.flexSystem.Row, 8)
								frmMain.Tag = "Start"
								frmMain.flexSystem.Redraw = True
							End If
						End If
					End If
				End If
				
				' With no active group, leftovers of an earlier range selection are discarded.
				' Type-44 boxes and group-8888 type-0 shapes are removed, and other group-8888
				' shapes lose their selection and return to group 0. Walking backwards keeps the
				' indexes valid while items are removed.
				If mlngGroopNo = 0 Then
					For rw = mcolZukeis.Count To 1 Step -1
						u = CType(mcolZukeis.Item(rw), Zukei)
						If u.intType = 44 Then
							mcolZukeis.Remove((rw))
							u = Nothing
						ElseIf u.intType = 0 And u.lngGroopNo = 8888 Then
							mcolZukeis.Remove((rw))
							u = Nothing
						Else
							If u.blnSelect = True And u.lngGroopNo = 8888 Then
								u.blnSelect = False
							End If
							If u.lngGroopNo = 8888 Then
								u.lngGroopNo = 0
							End If
						End If
						u = Nothing
					Next rw
					mcintRangeMode = 0
					' This loop only stops u on the first shape still selected, if there is one,
					' before handles are built from u below.
					For Each u In mcolZukeis
						If u.blnSelect = True Then
							Exit For
						End If
					Next u
				End If
				
				' The upper bound is read once, so removing index 1 that many times empties the
				' handle collection.
				For rw = 1 To mcolSizeHandles.Count
					mcolSizeHandles.Remove((1)) 'ハンドル削除
				Next rw
				u.GetSizeHandles(mcolSizeHandles)
				
				u = Nothing
				
				' And binds tighter than Or, so this reads (group 1 to 399) or (group 800 and
				' above), which includes 8888. Example: group 250 or 8888 enters, group 500 does
				' not.
				If mlngGroopNo > 0 And mlngGroopNo < 400 Or mlngGroopNo >= 800 Then
					' Every member of the group is selected. The corners of a type-0 member (the
					' last one met, if there are several) become the range box bounds; they stay 0
					' if the group has no type-0 member.
					For rw = 1 To mcolZukeis.Count
						u = CType(mcolZukeis.Item(rw), Zukei)
						If u.lngGroopNo = mlngGroopNo Then
							u.blnSelect = True
							If u.intType = 0 Then
								bx0 = u.lngValue1
								by0 = u.lngValue2
								bx1 = u.lngValue5
								by1 = u.lngValue6
							End If
						End If
						u = Nothing
					Next rw
					DuctLINE_Reset = 1 'ダクト計算でラインがリセットされたかどうか(1:された)
					mcintRangeMode = 1
					mcintRangeSW = 0
					
					' A lime type-44 box is added as the range frame. In group 8888 it is tagged
					' with the drawing ID and the group, like the other members. Handles are
					' rebuilt from this box, not from the clicked shape.
					u = New Zukei
					u.intType = 44
					u.lngValue1 = bx0
					u.lngValue2 = by0
					u.lngValue5 = bx1
					u.lngValue6 = by1
					u.lngValue3 = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Lime)
					If mlngGroopNo = 8888 Then
						u.intZumenID = L_W.ZumenID
						u.lngGroopNo = 8888
					End If
					u.blnSelect = True
					mcolZukeis.Add(u)
					k = u.lngValue1 : l = u.lngValue2
					j = u.lngValue5 : i = u.lngValue6
					For rw = 1 To mcolSizeHandles.Count
						mcolSizeHandles.Remove((1)) 'ハンドル削除
					Next rw
					u.GetSizeHandles(mcolSizeHandles) 'ハンドル追加
					u = Nothing
				End If
				
				ChangeMode(2)
				lead.ForceRepaint()
				
				
			Case 2
				' A right click leaves selected mode. In range mode it also removes the range box
				' and the group-8888 type-0 shapes, deselects the rest and resets the colour of
				' the two move-all buttons.
				If Button = 2 Then
					If mcintRangeMode = 1 Then
						'開始時に選択していたグループの選択解除
						For rw = mcolZukeis.Count To 1 Step -1
							u = CType(mcolZukeis.Item(rw), Zukei)
							If u.intType = 44 Then
								mcolZukeis.Remove((rw))
								u = Nothing
							ElseIf u.intType = 0 And u.lngGroopNo = 8888 Then 
								mcolZukeis.Remove((rw))
								u = Nothing
							ElseIf u.blnSelect = True Then 
								u.blnSelect = False
							End If
							u = Nothing
						Next rw
						mcintRangeMode = 0
						frmMain.cmdMoveZukeiAll_0.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0) '←20150311
						frmMain.cmdMoveZukeiAll_1.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0) '←20150311
					End If
					ChangeMode(0)
					lead.ForceRepaint()
					Exit Sub
				End If
				
				' L_W.Ratio is the display scale, and the offsets are the visible origin in bitmap
				' units. Example: SrcWidth 2000 shown at DstWidth 1000 gives 0.5, and DstLeft -200
				' gives OffsetX 400. The width ratio scales both offsets.
				L_W.Ratio = lead.DstWidth / lead.SrcWidth
				L_W.OffsetX = -lead.DstLeft * lead.SrcWidth / lead.DstWidth
				L_W.OffsetY = -lead.DstTop * lead.SrcWidth / lead.DstWidth
				
				f = False
				' A handle counts as hit when the cursor is within 3 control pixels of it, after
				' m2tX/m2tY bring the handle position into control coordinates. sh stays on the
				' handle that was hit.
				For Each sh In mcolSizeHandles
					If Math.Sqrt(Math.Pow(m2tX(sh.lngX) - X, 2) + Math.Pow(m2tY(sh.lngY) - Y, 2)) <= 3 Then ' ハンドル範囲内であるか
						f = True
						Exit For
					End If
				Next sh
				
				
				' In range mode the handle belongs to the type-44 box; otherwise it belongs to the
				' first selected shape. The start point is stored, and -99999 in mlngBeforeX/Y
				' marks that there is no previous drag position yet.
				If f = True Then
					For Each u In mcolZukeis
						If mcintRangeMode = 1 Then
							If u.intType = 44 Then
								mfsType = u.intType
								Exit For
							End If
						ElseIf u.blnSelect = True Then 
							mfsType = u.intType
							Exit For
						End If
					Next u
					mlngStartX = c2bX(X)
					mlngStartY = c2bY(Y)
					mlngBeforeX = -99999
					mlngBeforeY = -99999
					' The shape type and handle name select a resize mode. Box-like types use
					' eight handles (modes 32 to 39), and types 21, 22, 23 and 51 use corner modes
					' 59 to 62. Types 4 and 18 use corner modes 51 to 54, and segment types 17,
					' 25, 43, 53 and 46 use end and control handles. A handle name not listed
					' leaves the mode unchanged, but the sub still exits.
					Select Case mfsType
						Case 0, 2, 3, 19, 20, 24, 44, 47
							Select Case sh.strType
								Case "LeftTop"
									ChangeMode(32)
								Case "Top"
									ChangeMode(33)
								Case "RightTop"
									ChangeMode(34)
								Case "Right"
									ChangeMode(35)
								Case "RightBottom"
									ChangeMode(36)
								Case "Bottom"
									ChangeMode(37)
								Case "LeftBottom"
									ChangeMode(38)
								Case "Left"
									ChangeMode(39)
							End Select
						Case 21, 22
							Select Case sh.strType
								Case "LeftTop"
									ChangeMode(59)
								Case "RightTop"
									ChangeMode(60)
								Case "RightBottom"
									ChangeMode(61)
								Case "LeftBottom"
									ChangeMode(62)
							End Select
						Case 23
							Select Case sh.strType
								Case "LeftTop"
									ChangeMode(59)
								Case "RightTop"
									ChangeMode(60)
								Case "RightBottom"
									ChangeMode(61)
								Case "LeftBottom"
									ChangeMode(62)
							End Select
						Case 51
							Select Case sh.strType
								Case "LeftTop"
									ChangeMode(59)
								Case "RightTop"
									ChangeMode(60)
								Case "RightBottom"
									ChangeMode(61)
								Case "LeftBottom"
									ChangeMode(62)
							End Select
						Case 17
							Select Case sh.strType
								Case "Start"
									ChangeMode(42)
								Case "End"
									ChangeMode(43)
								Case "Width"
									ChangeMode(44)
								Case "WidthHeight"
									ChangeMode(45)
								Case "Height"
									ChangeMode(46)
							End Select
						Case 25
							Select Case sh.strType
								Case "Start"
									ChangeMode(48)
								Case "End"
									ChangeMode(49)
							End Select
						Case 4, 18
							Select Case sh.strType
								Case "LeftTop"
									ChangeMode(51)
								Case "RightTop"
									ChangeMode(52)
								Case "RightBottom"
									ChangeMode(53)
								Case "LeftBottom"
									ChangeMode(54)
							End Select
						Case 43
							Select Case sh.strType
								Case "Start"
									ChangeMode(57)
								Case "End"
									ChangeMode(58)
								Case "Control"
									ChangeMode(56)
							End Select
						Case 53
							Select Case sh.strType
								Case "Start"
									ChangeMode(72)
								Case "End"
									ChangeMode(73)
								Case "Control"
									ChangeMode(71)
							End Select
						Case 46
							Select Case sh.strType
								Case "Start"
									ChangeMode(67)
								Case "End"
									ChangeMode(68)
								Case "Control"
									ChangeMode(66)
							End Select
					End Select
					Exit Sub
				End If
				
				' No handle was hit, so the code looks for a selected shape under the cursor to
				' drag as a whole. Types 26 and 18 qualify only when their group is 500, 401 to
				' 499, or not positive; in any other group the loop moves on.
				Ox1 = c2bX(X)
				Oy1 = c2bY(Y)
				f = False
				For Each u In mcolZukeis
					If u.blnSelect Then
						If u.HitTest(Ox1, Oy1) Then
							If u.intType = 26 Or u.intType = 18 Then
								If u.lngGroopNo = 500 Then
									f = True
									mfsType = u.intType
									Exit For
								End If
								If u.lngGroopNo > 400 And u.lngGroopNo < 500 Then
									f = True
									mfsType = u.intType
									Exit For
								End If
								If u.lngGroopNo > 0 Then
								Else
									f = True
									mfsType = u.intType
									Exit For
								End If
							Else
								f = True
								mfsType = u.intType
								Exit For
							End If
						End If
					End If
				Next u
				
				If f Then
					L_W.Ratio = lead.DstWidth / lead.SrcWidth
					L_W.OffsetX = -lead.DstLeft * lead.SrcWidth / lead.DstWidth
					L_W.OffsetY = -lead.DstTop * lead.SrcWidth / lead.DstWidth
					mlngStartX = c2bX(X)
					mlngStartY = c2bY(Y)
					mlngBeforeX = -99999
					mlngBeforeY = -99999
					' Members of groups 1 to 399 and of group 8888 always move as a group in mode
					' 30; otherwise the mode depends on the type. Example: a type-26 shape in
					' group 450 goes to mode 55, and a type-17 shape in group 0 goes to mode 41. A
					' type with no case leaves the mode unchanged.
					If u.lngGroopNo > 0 And u.lngGroopNo < 400 Then
						ChangeMode(30)
					ElseIf u.lngGroopNo = 8888 Then
						ChangeMode(30)
					Else
						Select Case mfsType
							Case 0, 2, 3, 24, 44
								ChangeMode(30)
							Case 19, 20, 47
								ChangeMode(31)
							Case 21, 22
								ChangeMode(40)
							Case 27, 28, 42
								ChangeMode(31)
							Case 23
								ChangeMode(40)
							Case 51
								ChangeMode(40)
							Case 55, 56
								ChangeMode(40)
							Case 57
								ChangeMode(40)
							Case 58
								ChangeMode(40)
							Case 60
								ChangeMode(31)
							Case 59
								ChangeMode(31)
							Case 61
								ChangeMode(40)
							Case 63
								ChangeMode(31)
							Case 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 29, 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40, 41, 48, 49, 50, 54, 62
								ChangeMode(40)
							Case 17
								ChangeMode(41)
							Case 25
								ChangeMode(47)
							Case 4, 18
								ChangeMode(50)
							Case 26
								If u.lngGroopNo = 500 Then
									ChangeMode(55)
								ElseIf u.lngGroopNo > 400 And u.lngGroopNo < 500 Then
									ChangeMode(55)
								ElseIf u.lngGroopNo > 0 Then
								Else
									ChangeMode(55)
								End If
						End Select
					End If
					Exit Sub
				End If
				
				' A click on empty space clears any range selection as the right-click path does,
				' also returning group-8888 shapes to group 0, and then the mode goes back to
				' idle.
				If mcintRangeMode = 1 Then
					For rw = mcolZukeis.Count To 1 Step -1
						u = CType(mcolZukeis.Item(rw), Zukei)
						If u.intType = 44 Then
							mcolZukeis.Remove((rw))
							u = Nothing
						ElseIf u.intType = 0 And u.lngGroopNo = 8888 Then 
							mcolZukeis.Remove((rw))
							u = Nothing
						ElseIf u.blnSelect = True Then 
							u.blnSelect = False
							If u.lngGroopNo = 8888 Then
								u.lngGroopNo = 0
							End If
						End If
						u = Nothing
					Next rw
					mcintRangeMode = 0
					frmMain.cmdMoveZukeiAll_0.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0) '←20150311
					frmMain.cmdMoveZukeiAll_1.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0) '←20150311
				End If
				
				ChangeMode(0)
				lead.ForceRepaint()
				
			' These drawing modes wait for a first point. A press outside the bitmap is ignored;
			' otherwise the point is recorded and the mode advances to its follow-on state. That
			' state is the next number, except that 10 goes to 13 and 11 goes to 12.
			Case 6, 8, 10, 11, 14, 16, 18, 20, 22, 24, 26, 28, 64, 69
				L_W.Ratio = lead.DstWidth / lead.SrcWidth
				L_W.OffsetX = -lead.DstLeft * lead.SrcWidth / lead.DstWidth
				L_W.OffsetY = -lead.DstTop * lead.SrcWidth / lead.DstWidth
				
				'Snap用
				If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > lead.BitmapWidth Or c2bY(Y) > lead.BitmapHeight Then
					Exit Sub
				End If
				
				mlngStartX = c2bX(X)
				mlngStartY = c2bY(Y)
				mlngBeforeX = -99999
				mlngBeforeY = -99999
				
				Select Case mintCurrentMode
					Case 6
						ChangeMode(7)
					Case 8
						ChangeMode(9)
					Case 10
						ChangeMode(13)
					Case 11
						ChangeMode(12)
					Case 14
						ChangeMode(15)
					Case 16
						ChangeMode(17)
					Case 18
						ChangeMode(19)
					Case 20
						ChangeMode(21)
					Case 22
						ChangeMode(23)
					Case 24
						ChangeMode(25)
					Case 26
						ChangeMode(27)
					Case 28
						ChangeMode(29)
					Case 64
						ChangeMode(65)
					Case 69
						ChangeMode(70)
				End Select
				
			' Continuous duct run: each left click adds one type-43 segment from mlngStartX/Y to
			' the click, and any other button ends the run.
			Case 23
				If Button = 1 Then
					' A click on the current start point would give a zero-length segment, so it
					' is ignored.
					If mlngStartX = c2bX(X) And mlngStartY = c2bY(Y) Then
						Exit Sub
					End If
					
					'Snap用
					If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > lead.BitmapWidth Or c2bY(Y) > lead.BitmapHeight Then
						Exit Sub
					End If
					
					' UndoFileSet runs both before the change and after the grids are updated.
					UndoFileSet()
					
					u = New Zukei
					u.intType = 43
					u.lngValue1 = mlngStartX
					u.lngValue2 = mlngStartY
					u.lngValue3 = c2bX(X)
					u.lngValue4 = c2bY(Y)
					' lngValue5/6 hold the segment midpoint.
					u.lngValue5 = (u.lngValue1 + u.lngValue3) / 2
					u.lngValue3 = c2bX(X)
					u.lngValue4 = c2bY(Y)
					u.lngValue6 = (u.lngValue2 + u.lngValue4) / 2
					
					' When gblnLineSw is set, SetLinePos_Hosei receives the end points and the two
					' correction flags. The midpoint is recomputed from whatever end points it
					' leaves, and the switch is cleared so the correction applies to one segment
					' only.
					Hosei1 = 0 : Hosei2 = 0
					If gblnLineSw Then
						SetLinePos_Hosei(u.lngValue1, u.lngValue2, u.lngValue3, u.lngValue4, Hosei1, Hosei2)
						u.lngValue5 = (u.lngValue1 + u.lngValue3) / 2
						u.lngValue6 = (u.lngValue2 + u.lngValue4) / 2
						gblnLineSw = False
					End If
					
					gblnLineSw = False
					
					' mlngBezierSeqNumber 1 marks the first segment of a run, so a new member ID
					' is issued for it.
					If mlngBezierSeqNumber = 1 Then
						mintBuzaiID = mintBuzaiID + 1
					End If
					
					'ダクトサイズ設定,耐風圧設定,補強山形設定無し
					Ductsyurui = gIni.strDuctSyurui
					If Trim(frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 7)) = "DuctOther" Then
						Ductsyurui = "A0"
					End If
					
					' strStrings is a comma list: drawing ID, symbol columns 4 to 7, mintHontaiID,
					' mintBuzaiID, then the kind and three sizes. With kind "999" the last four
					' fields are left empty; otherwise each size is written as 999. Segments of
					' one run share this string while the symbol row and the IDs stay unchanged,
					' which is how the run is found again when it ends.
					If gIni.strDuctSyurui = "999" Then
						u.strStrings = L_W.ZumenID & "," & _
						Trim(frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 4)) & "," & _
						Trim(frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 5)) & "," & _
						Trim(frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 6)) & "," & _
						Trim(frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 7)) & "," & _
						mintHontaiID & "," & _
						mintBuzaiID & "," & _
						",,,"
					Else
						Ratio2 = 999
						u.strStrings = L_W.ZumenID & "," & _
						Trim(frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 4)) & "," & _
						Trim(frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 5)) & "," & _
						Trim(frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 6)) & "," & _
						Trim(frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 7)) & "," & _
						mintHontaiID & "," & _
						mintBuzaiID & "," & _
						Ductsyurui & "," & _
						Ratio2 & "," & _
						Ratio2 & "," & _
						Ratio2 & ","
					End If
					
					
					' The member code joins symbol columns 4 and 5. Example: "R" and "100" give
					' "R100", which sets lngValue7 to 14 and the L size Ratio to 100. An unlisted
					' code leaves Ratio at 0 and lngValue7 as the new shape had it.
					BuzaiCode = frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 4) & frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 5)
					Select Case BuzaiCode
						Case "R50"
							u.lngValue7 = 13
							Ratio = 50
						Case "R75"
							u.lngValue7 = 23
							Ratio = 75
						Case "R100"
							u.lngValue7 = 14
							Ratio = 100
						Case "R125"
							u.lngValue7 = 15
							Ratio = 125
						Case "R150"
							u.lngValue7 = 16
							Ratio = 150
						Case "R200"
							u.lngValue7 = 17
							Ratio = 200
						Case "R250"
							u.lngValue7 = 18
							Ratio = 250
						Case "R300"
							u.lngValue7 = 19
							Ratio = 300
						Case "R350"
							u.lngValue7 = 20
							Ratio = 350
						Case "R900"
							u.lngValue7 = 19
							Ratio = 999
						Case "R999"
							u.lngValue7 = 21
							Ratio = 999
					End Select
					
					' lngValue8 numbers the segment within the run, and the counter then advances
					' for the next click.
					u.lngValue8 = mlngBezierSeqNumber
					mlngBezierSeqNumber = mlngBezierSeqNumber + 1
					
					u.intZumenID = L_W.ZumenID
					mcolZukeis.Add(u)
					
					L_W.Ratio = lead.DstWidth / lead.SrcWidth
					L_W.OffsetX = -lead.DstLeft * lead.SrcWidth / lead.DstWidth
					L_W.OffsetY = -lead.DstTop * lead.SrcWidth / lead.DstWidth
					
					' The next segment starts at the click unless a correction flag says
					' otherwise. Hosei1 = 1 keeps the previous X start, and Hosei2 = 1 keeps the
					' previous Y start. Hosei2 = 2 first converts the corrected end point back to
					' control coordinates. Example: lngValue4 400, SrcHeight 2000, DstHeight 1000
					' and DstTop 10 give Y = 400 / 2 + 10 = 210 before c2bY.
					If Hosei1 = 1 Then
					Else
						mlngStartX = c2bX(X)
					End If
					
					If Hosei2 = 1 Then
					ElseIf Hosei2 = 2 Then 
						Ratio_Y = lead.SrcHeight / lead.DstHeight
						Ratio_X = lead.SrcWidth / lead.DstWidth
						
						Y = u.lngValue4 / Ratio_Y + lead.DstTop
						X = u.lngValue3 / Ratio_X + lead.DstLeft
						
						
						mlngStartY = c2bY(Y)
					Else
						mlngStartY = c2bY(Y)
					End If
					mlngBeforeX = -99999
					mlngBeforeY = -99999
					
					' On the first segment a flexBuzai row is added for the member: drawing,
					' control No., member ID, code, form "R" and L size. With a named duct kind,
					' columns 3 and 15 carry the kind instead of the code.
					If u.lngValue8 = 1 Then
						frmMain.flexBuzai.Rows.Count = frmMain.flexBuzai.Rows.Count + 1
						row = frmMain.flexBuzai.Rows.Count - 1 
						frmMain.flexBuzai.Item(row, 0) = L_W.ZumenID
						frmMain.flexBuzai.Item(row, 1) = mintHontaiID  '管理No.
						frmMain.flexBuzai.Item(row, 2) = mintBuzaiID '部材ID
						frmMain.flexBuzai.Item(row, 3) = BuzaiCode '部材コード
						frmMain.flexBuzai.Item(row, 4) = "R" '形式コード
						frmMain.flexBuzai.Item(row, 8) = Ratio 'Ｌ寸法
						
						If gIni.strDuctSyurui = "999" Then
						Else
							frmMain.flexBuzai.Item(row, 3) = Ductsyurui '部材コード
							frmMain.flexBuzai.Item(row, 15) = Ductsyurui '部材コード
						End If
					End If
					
					' On its first segment the run gets a START and an END row in flexPoint. Each
					' later segment only rewrites the last row, so END follows the latest click.
					' Columns 7 and 8 hold the linked member and its point number, with 0 meaning
					' unlinked, and column 9 holds that member's form code.
					If u.lngValue8 = 1 Then
						
						frmMain.flexPoint.Rows.Count = frmMain.flexPoint.Rows.Count + 1
						row = frmMain.flexPoint.Rows.Count - 1 
						frmMain.flexPoint.Item(row, 0) = mintBuzaiID
						frmMain.flexPoint.Item(row, 1) = 1
						frmMain.flexPoint.Item(row, 2) = "START"
						frmMain.flexPoint.Item(row, 3) = u.lngValue1
						frmMain.flexPoint.Item(row, 4) = u.lngValue2
						frmMain.flexPoint.Item(row, 5) = ""
						frmMain.flexPoint.Item(row, 6) = Ratio
						frmMain.flexPoint.Item(row, 7) = 0
						frmMain.flexPoint.Item(row, 8) = 0
						frmMain.flexPoint.Item(row, 9) = ""
						frmMain.flexPoint.Rows.Count = frmMain.flexPoint.Rows.Count + 1
						row = frmMain.flexPoint.Rows.Count - 1 
						frmMain.flexPoint.Item(row, 0) = mintBuzaiID
						frmMain.flexPoint.Item(row, 1) = 2
						frmMain.flexPoint.Item(row, 2) = "END"
						frmMain.flexPoint.Item(row, 3) = u.lngValue3
						frmMain.flexPoint.Item(row, 4) = u.lngValue4
						frmMain.flexPoint.Item(row, 5) = ""
						frmMain.flexPoint.Item(row, 6) = Ratio
						frmMain.flexPoint.Item(row, 7) = 0
						frmMain.flexPoint.Item(row, 8) = 0
						frmMain.flexPoint.Item(row, 9) = ""
					Else
						' This relies on the last flexPoint row being this run's END row.
						row = frmMain.flexPoint.Rows.Count - 1
						frmMain.flexPoint.Item(row, 0) = mintBuzaiID
						frmMain.flexPoint.Item(row, 1) = 2
						frmMain.flexPoint.Item(row, 2) = "END"
						frmMain.flexPoint.Item(row, 3) = u.lngValue3
						frmMain.flexPoint.Item(row, 4) = u.lngValue4
						frmMain.flexPoint.Item(row, 5) = ""
						frmMain.flexPoint.Item(row, 6) = Ratio
						frmMain.flexPoint.Item(row, 7) = 0
						frmMain.flexPoint.Item(row, 8) = 0
						frmMain.flexPoint.Item(row, 9) = ""
					End If
					
					' The member grid's current row moves to its last row.
					row = frmMain.flexBuzai.Rows.Count - 1
					frmMain.flexBuzai.Row = row
					frmMain.mintDuctCalc = 0 'ダクト計算するかしないか（0 : する  / 1 : しない）
					u = Nothing
					UndoFileSet()
					
				Else
					'Snap用
					If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > lead.BitmapWidth Or c2bY(Y) > lead.BitmapHeight Then
						Exit Sub
					End If
					
					If gblnLineSw Then
						gblnLineSw = False
					End If
					
					If mlngBezierSeqNumber = 1 Then
						ChangeMode(0)
						lead.ForceRepaint()
						Exit Sub
					End If
					
					' This loop leaves u on the last shape in the collection, whose strings
					' identify the run just drawn.
					For rw = 1 To mcolZukeis.Count
						u = CType(mcolZukeis.Item(rw), Zukei)
					Next rw
					
					' The scan finds the run segment with the highest lngValue8 and its end point
					' (a5, A0). With more than one segment, the current start point (the last end)
					' is snapped; with a single segment, that segment's own end is used. 99999
					' seeds the nearest-point search.
					i3 = 99999 : j2 = 99999
					R_size = 0
					Ox3 = c2bX(X) : Oy3 = c2bY(Y)
					RenZokuSU_TenBack = 0
					a5 = 0
					A0 = 0
					buf4 = u.strStrings
					For rw = 1 To mcolZukeis.Count
						u = CType(mcolZukeis.Item(rw), Zukei)
						If u.strStrings = buf4 Then
							If RenZokuSU_TenBack < u.lngValue8 Then
								RenZokuSU_TenBack = u.lngValue8
								a5 = u.lngValue3
								A0 = u.lngValue4
							End If
						End If
					Next rw
					If RenZokuSU_TenBack > 1 Then
						If mlngStartX <> Ox3 And mlngStartY <> Oy3 Then
							If mlngBezierSeqNumber = 1 Then
								GoTo LINE_END_CALC
							End If
						End If
						Ox3 = mlngStartX
						Oy3 = mlngStartY
					Else
						Ox3 = a5
						Oy3 = A0
					End If
					
					Use_Buzai = CStr(frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 4) & frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 5))
					
					' End snap: the code looks for a flexPoint row of another member within 10
					' screen pixels on both axes (bitmap distance times L_W.Ratio). The row must
					' not be linked yet (column 7 is 0), and members found in flexBuzai on a floor
					' other than the current drawing are skipped. With Ratio 0.5, points up to 19
					' bitmap units apart on each axis qualify.
					For rw2 = 1 To frmMain.flexPoint.Rows.Count - 1
						
						If frmMain.flexPoint.Item(rw2, 0) <> mintBuzaiID Then
							
							s1 = CInt(frmMain.flexPoint.Item(rw2, 3))
							s2 = CInt(frmMain.flexPoint.Item(rw2, 4))
							
							If Math.Abs(s1 - Ox3) * L_W.Ratio < 10 And Math.Abs(s2 - Oy3) * L_W.Ratio < 10 Then
								
								'往復ではない方だけスナップする(2014/12/5)
								If frmMain.flexPoint.Item(rw2, 7) = 0 Then
									
									Buzai0 = -1
									Buzai1 = 0
									Buzai0 = frmMain.flexBuzai.FindRow(CStr(frmMain.flexPoint.Item(rw2, 0)), 1, 2, False, True, False)
									If Buzai0 <> -1 Then
										If basCommon.CIntSafty(frmMain.flexBuzai(Buzai0, basSetDuctA.BuzaiIndex.Floor)) <> L_W.ZumenID Then
											Buzai1 = 1
										End If
									End If
									
									If Buzai1 = 1 Then
										'最終部材の場合
									Else
										' A candidate replaces the best one only if it is no
										' farther on both axes, and a later tie wins. Example:
										' best (100, 100) with the point at (105, 98) is replaced
										' by (103, 99) but not by (104, 105), which is farther on
										' Y.
										If Math.Abs(Ox3 - s1) <= Math.Abs(Ox3 - i3) And Math.Abs(Oy3 - s2) <= Math.Abs(Oy3 - j2) Then
											i3 = s1
											j2 = s2
											
											R_size = rw2
										End If
										
									End If
								End If
							End If
						End If
						
					Next rw2
					' The nearest point is linked. For point types K, U and S on a rectangular
					' member, and for L always, the point's size columns take this run's sizes
					' from buf4 before RevZukeiSize_KUS is called for that member. Kind "A0"
					' copies field 8, "A1" copies fields 8 to 10, and any other kind copies field
					' 2 with zeros.
					If R_size > 0 Then
						rw2 = R_size
						s1 = CInt(frmMain.flexPoint.Item(rw2, 3))
						s2 = CInt(frmMain.flexPoint.Item(rw2, 4))
						PointType = CStr(frmMain.flexPoint.Item(rw2, 2))
						Hintai = CShort(frmMain.flexPoint.Item(rw2, 6))
						Select Case PointType
							Case "K", "U", "S"
								buf3 = ""
								BuzaiNo = CShort(frmMain.flexPoint.Item(rw2, 0))
								row = 0
								srow = 0
								row = CShort(frmMain.flexBuzai.FindRow(CStr(BuzaiNo), 1, 2, False, True, False))
								If row <> -1 Then
									buf3 = CStr(frmMain.flexBuzai.Item(row, 3))
									srow = Is_KukeiBuzai(GetKikiFlg_N(buf3))
									If srow > 0 Then
										buf2 = New String(-1){}
										basCommon.SplitStringByDelimiter(buf4, buf2, ",")
										'フランジ・自己径上記のが反映されるように(2014/12/5)
										If buf2(7) = "A0" Then
											frmMain.flexPoint.Item(rw2, 6) = buf2(8)
											frmMain.flexPoint.Item(rw2, 11) = 0
											frmMain.flexPoint.Item(rw2, 12) = 0
										ElseIf buf2(7) = "A1" Then
											frmMain.flexPoint.Item(rw2, 6) = buf2(8)
											frmMain.flexPoint.Item(rw2, 11) = buf2(9)
											frmMain.flexPoint.Item(rw2, 12) = buf2(10)
										Else
											frmMain.flexPoint.Item(rw2, 6) = buf2(2)
											frmMain.flexPoint.Item(rw2, 11) = 0
											frmMain.flexPoint.Item(rw2, 12) = 0
										End If
									End If
									Call RevZukeiSize_KUS(BuzaiNo)
								End If
							Case "L"
								buf3 = ""
								BuzaiNo = CShort(frmMain.flexPoint.Item(rw2, 0))
								row = 0
								srow = 0
								row = CShort(frmMain.flexBuzai.FindRow(CStr(BuzaiNo), 1, 2, False, True, False))
								If row <> -1 Then
									buf2 = New String(-1){}
									basCommon.SplitStringByDelimiter(buf4, buf2, ",")
									If buf2(7) = "A0" Then
										frmMain.flexPoint.Item(rw2, 6) = buf2(8)
										frmMain.flexPoint.Item(rw2, 11) = 0
										frmMain.flexPoint.Item(rw2, 12) = 0
									ElseIf buf2(7) = "A1" Then
										frmMain.flexPoint.Item(rw2, 6) = buf2(8)
										frmMain.flexPoint.Item(rw2, 11) = buf2(9)
										frmMain.flexPoint.Item(rw2, 12) = buf2(10)
									Else
										frmMain.flexPoint.Item(rw2, 6) = buf2(2)
										frmMain.flexPoint.Item(rw2, 11) = 0
										frmMain.flexPoint.Item(rw2, 12) = 0
									End If
									Call RevZukeiSize_KUS(BuzaiNo)
								End If
						End Select
						' Both sides are cross-linked. The other point records this member as
						' point 2, and this run's END row records the other member and its point
						' number, the snapped coordinates and the other member's form code from
						' flexBuzai column 4. u, still the last shape, has its end moved onto the
						' point.
						frmMain.flexPoint.Item(rw2, 7) = mintBuzaiID
						frmMain.flexPoint.Item(rw2, 8) = 2
						frmMain.flexPoint.Item(rw2, 9) = "R"
						row = frmMain.flexPoint.Rows.Count - 1
						frmMain.flexPoint.Item(row, 7) = frmMain.flexPoint.Item(rw2, 0)
						frmMain.flexPoint.Item(row, 8) = frmMain.flexPoint.Item(rw2, 1)
						frmMain.flexPoint.Item(row, 3) = s1
						frmMain.flexPoint.Item(row, 4) = s2
						For rw = 1 To frmMain.flexBuzai.Rows.Count - 1
							If frmMain.flexBuzai.Item(rw, 2) = frmMain.flexPoint.Item(rw2, 0) Then
								frmMain.flexPoint.Item(row, 9) = frmMain.flexBuzai.Item(rw, 4)
								Exit For
							End If
						Next rw
						u.lngValue3 = s1
						u.lngValue4 = s2
					End If
					' Start snap: the first shape with matching strings is taken as the run's
					' first segment, and its start point is snapped the same way, linking to point
					' 1 and to the START row.
					buf5 = u.strStrings
					For rw2 = 1 To mcolZukeis.Count
						u = CType(mcolZukeis.Item(rw2), Zukei)
						If u.strStrings = buf5 Then
							Exit For
						End If
					Next rw2
					i3 = 99999 : j2 = 99999
					R_size = 0
					Ox3 = u.lngValue1 : Oy3 = u.lngValue2
					For rw2 = 1 To frmMain.flexPoint.Rows.Count - 1
						If frmMain.flexPoint.Item(rw2, 0) <> mintBuzaiID Then
							s1 = CInt(frmMain.flexPoint.Item(rw2, 3))
							s2 = CInt(frmMain.flexPoint.Item(rw2, 4))
							If Math.Abs(s1 - Ox3) * L_W.Ratio < 10 And Math.Abs(s2 - Oy3) * L_W.Ratio < 10 Then
								
								'往復ではない方だけスナップする(2014/12/5)
								If frmMain.flexPoint.Item(rw2, 7) = 0 Then
									Buzai0 = -1
									Buzai1 = 0
									Buzai0 = frmMain.flexBuzai.FindRow(CStr(frmMain.flexPoint.Item(rw2, 0)), 1, 2, False, True, False)
									If Buzai0 <> -1 Then
										If basCommon.CIntSafty(frmMain.flexBuzai(Buzai0, basSetDuctA.BuzaiIndex.Floor)) <> L_W.ZumenID Then
											Buzai1 = 1
										End If
									End If
									If Buzai1 = 1 Then
										'最終部材の場合
									Else
										If Math.Abs(Ox3 - s1) <= Math.Abs(Ox3 - i3) And Math.Abs(Oy3 - s2) <= Math.Abs(Oy3 - j2) Then
											i3 = s1
											j2 = s2
											R_size = rw2
										End If
									End If
								End If
							End If
						End If
					Next rw2
					If R_size > 0 Then
						rw2 = R_size
						s1 = CInt(frmMain.flexPoint.Item(rw2, 3))
						s2 = CInt(frmMain.flexPoint.Item(rw2, 4))
						PointType = CStr(frmMain.flexPoint.Item(rw2, 2))
						Hintai = CShort(frmMain.flexPoint.Item(rw2, 6))
						Select Case PointType
							Case "K", "U", "S"
								buf3 = ""
								BuzaiNo = CShort(frmMain.flexPoint.Item(rw2, 0))
								row = 0
								srow = 0
								row = CShort(frmMain.flexBuzai.FindRow(CStr(BuzaiNo), 1, 2, False, True, False))
								If row <> -1 Then
									buf3 = CStr(frmMain.flexBuzai.Item(row, 3))
									srow = Is_KukeiBuzai(GetKikiFlg_N(buf3))
									If srow > 0 Then
										buf2 = New String(-1){}
										basCommon.SplitStringByDelimiter(buf4, buf2, ",")
										'フランジ・自己径上記のが反映されるように(2014/12/5)
										If buf2(7) = "A0" Then
											frmMain.flexPoint.Item(rw2, 6) = buf2(8)
											frmMain.flexPoint.Item(rw2, 11) = 0
											frmMain.flexPoint.Item(rw2, 12) = 0
										ElseIf buf2(7) = "A1" Then
											frmMain.flexPoint.Item(rw2, 6) = buf2(8)
											frmMain.flexPoint.Item(rw2, 11) = buf2(9)
											frmMain.flexPoint.Item(rw2, 12) = buf2(10)
										Else
											frmMain.flexPoint.Item(rw2, 6) = buf2(2)
											frmMain.flexPoint.Item(rw2, 11) = 0
											frmMain.flexPoint.Item(rw2, 12) = 0
										End If
									End If
									Call RevZukeiSize_KUS(BuzaiNo)
								End If
							Case "L"
								buf3 = ""
								BuzaiNo = CShort(frmMain.flexPoint.Item(rw2, 0))
								row = 0
								srow = 0
								row = CShort(frmMain.flexBuzai.FindRow(CStr(BuzaiNo), 1, 2, False, True, False))
								If row <> -1 Then
									buf2 = New String(-1){}
									basCommon.SplitStringByDelimiter(buf4, buf2, ",")
									If buf2(7) = "A0" Then
										frmMain.flexPoint.Item(rw2, 6) = buf2(8)
										frmMain.flexPoint.Item(rw2, 11) = 0
										frmMain.flexPoint.Item(rw2, 12) = 0
									ElseIf buf2(7) = "A1" Then
										frmMain.flexPoint.Item(rw2, 6) = buf2(8)
										frmMain.flexPoint.Item(rw2, 11) = buf2(9)
										frmMain.flexPoint.Item(rw2, 12) = buf2(10)
									Else
										frmMain.flexPoint.Item(rw2, 6) = buf2(2)
										frmMain.flexPoint.Item(rw2, 11) = 0
										frmMain.flexPoint.Item(rw2, 12) = 0
									End If
									Call RevZukeiSize_KUS(BuzaiNo)
								End If
						End Select
						frmMain.flexPoint.Item(rw2, 7) = mintBuzaiID
						frmMain.flexPoint.Item(rw2, 8) = 1
						frmMain.flexPoint.Item(rw2, 9) = "R"
						' Count - 2 is the START row, provided the run's two rows are still the
						' last two in the grid.
						row = frmMain.flexPoint.Rows.Count - 1 - 1
						frmMain.flexPoint.Item(row, 7) = frmMain.flexPoint.Item(rw2, 0)
						frmMain.flexPoint.Item(row, 8) = frmMain.flexPoint.Item(rw2, 1)
						frmMain.flexPoint.Item(row, 3) = s1
						frmMain.flexPoint.Item(row, 4) = s2
						For rw = 1 To frmMain.flexBuzai.Rows.Count - 1
							If frmMain.flexBuzai.Item(rw, 2) = frmMain.flexPoint.Item(rw2, 0) Then
								frmMain.flexPoint.Item(row, 9) = frmMain.flexBuzai.Item(rw, 4)
								Exit For
							End If
						Next rw
						u.lngValue1 = s1
						u.lngValue2 = s2
					End If
' This is the common exit of the end path and also the GoTo target.
LINE_END_CALC:      frmMain.mintDuctCalc = 0
					ChangeMode(0)
					lead.ForceRepaint()
				End If
				
			' Plain line modes 25, 27 and 29 draw segments like the duct run but without member
			' IDs or grid rows. lngValue7 records which mode drew the segment (4, 5 or 7).
			Case 25, 27, 29
				If Button = 1 Then
					If mlngStartX = c2bX(X) And mlngStartY = c2bY(Y) Then
						Exit Sub
					End If
					
					'Snap用
					If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > lead.BitmapWidth Or c2bY(Y) > lead.BitmapHeight Then
						Exit Sub
					End If
					
					UndoFileSet()
					
					u = New Zukei
					u.intType = 43
					u.lngValue1 = mlngStartX
					u.lngValue2 = mlngStartY
					u.lngValue3 = c2bX(X)
					u.lngValue4 = c2bY(Y)
					' bx0/by0 keep the end point, refreshed after any correction, because u is
					' released before the next start point is set.
					bx0 = u.lngValue3
					by0 = u.lngValue4
					u.lngValue5 = (u.lngValue1 + u.lngValue3) / 2
					u.lngValue6 = (u.lngValue2 + u.lngValue4) / 2
					
					Hosei1 = 0 : Hosei2 = 0
					If gblnLineSw Then
						SetLinePos_Hosei(u.lngValue1, u.lngValue2, u.lngValue3, u.lngValue4, Hosei1, Hosei2)
						u.lngValue5 = (u.lngValue1 + u.lngValue3) / 2
						u.lngValue6 = (u.lngValue2 + u.lngValue4) / 2
						bx0 = u.lngValue3
						by0 = u.lngValue4
						gblnLineSw = False
					End If
					
					gblnLineSw = False
					
					Select Case mintCurrentMode
						Case 25
							u.lngValue7 = 4
						Case 27
							u.lngValue7 = 5
						Case 29
							u.lngValue7 = 7
						Case 70
							u.lngValue7 = 24
					End Select
					
					mcolZukeis.Add(u)
					u = Nothing
					
					L_W.Ratio = lead.DstWidth / lead.SrcWidth
					L_W.OffsetX = -lead.DstLeft * lead.SrcWidth / lead.DstWidth
					L_W.OffsetY = -lead.DstTop * lead.SrcWidth / lead.DstWidth
					
					' The next start point is chosen as in the duct run but taken from bx0/by0,
					' unless a correction flag keeps the old coordinate.
					If Hosei1 = 1 Then
					Else
						mlngStartX = bx0
					End If
					
					If Hosei2 = 1 Then
					ElseIf Hosei2 = 2 Then 
						Ratio_Y = lead.SrcHeight / lead.DstHeight
						Ratio_X = lead.SrcWidth / lead.DstWidth
						
						Y = by0 / Ratio_Y + lead.DstTop
						X = bx0 / Ratio_X + lead.DstLeft
						
						
						mlngStartY = c2bY(Y)
					Else
						mlngStartY = by0
					End If
					
					mlngBeforeX = -99999
					mlngBeforeY = -99999
					
				Else
					'Snap用
					If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > lead.BitmapWidth Or c2bY(Y) > lead.BitmapHeight Then
						ChangeMode(0)
						lead.ForceRepaint()
						Exit Sub
					End If
					
					If gblnLineSw Then
						gblnLineSw = False
					End If
					
					ChangeMode(0)
					lead.ForceRepaint()
					
				End If
				
			' Area outline: each left click adds a type-53 edge numbered mlngAreaBoxSeqNumber +
			' mlngAreaGroopNo * 100; for example group 3 and edge 5 give 305. The next edge starts
			' where this one ends.
			Case 70
				If Button = 1 Then
					If mlngStartX = c2bX(X) And mlngStartY = c2bY(Y) Then
						Exit Sub
					End If
					
					'Snap用
					If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > lead.BitmapWidth Or c2bY(Y) > lead.BitmapHeight Then
						Exit Sub
					End If
					
					UndoFileSet()
					
					u = New Zukei
					u.intType = 53
					u.lngValue1 = mlngStartX
					u.lngValue2 = mlngStartY
					u.lngValue3 = c2bX(X)
					u.lngValue4 = c2bY(Y)
					
					bx0 = u.lngValue3
					by0 = u.lngValue4
					u.lngValue5 = (u.lngValue1 + u.lngValue3) / 2
					u.lngValue6 = (u.lngValue2 + u.lngValue4) / 2
					
					u.lngValue7 = 24
					u.lngValue8 = mlngAreaBoxSeqNumber + mlngAreaGroopNo * 100
					mlngAreaBoxSeqNumber = mlngAreaBoxSeqNumber + 1
					mcolZukeis.Add(u)
					u = Nothing
					
					L_W.Ratio = lead.DstWidth / lead.SrcWidth
					L_W.OffsetX = -lead.DstLeft * lead.SrcWidth / lead.DstWidth
					L_W.OffsetY = -lead.DstTop * lead.SrcWidth / lead.DstWidth
					
					
					mlngStartX = bx0
					mlngStartY = by0
					mlngBeforeX = -99999
					mlngBeforeY = -99999
					
				Else
					'Snap用
					If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > lead.BitmapWidth Or c2bY(Y) > lead.BitmapHeight Then
						ChangeMode(0)
						lead.ForceRepaint()
						Exit Sub
					End If
					
					' Closing the outline moves the end of the latest edge (number
					' mlngAreaBoxSeqNumber - 1 in this group) onto the start of edge 1. Closing is
					' skipped if edge 1 is not found or has a zero start coordinate.
					u2 = Nothing
					
					Ox2 = 0 : Oy2 = 0
					For Each u2 In mcolZukeis
						If u2.intType = 53 Then
							If u2.lngValue8 = 1 + mlngAreaGroopNo * 100 Then
								Ox2 = u2.lngValue1
								Oy2 = u2.lngValue2
								Exit For
							End If
						End If
					Next u2
					
					If Ox2 <> 0 And Oy2 <> 0 Then
						For Each u In mcolZukeis
							If u.intType = 53 Then
								If u.lngValue8 = mlngAreaBoxSeqNumber - 1 + mlngAreaGroopNo * 100 Then
									u.lngValue3 = Ox2
									u.lngValue4 = Oy2
									Exit For
								End If
							End If
						Next u
					End If
					
					ChangeMode(0)
					lead.ForceRepaint()
					
				End If
				
			' A type-46 chain follows the same per-click pattern with its own counter and group:
			' lngValue8 = mlngBezierSeqNumber3 + mlngGroopNo3 * 100. A non-left click ends the
			' chain without closing it.
			Case 65
				If Button = 1 Then
					If mlngStartX = c2bX(X) And mlngStartY = c2bY(Y) Then
						Exit Sub
					End If
					
					'Snap用
					If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > lead.BitmapWidth Or c2bY(Y) > lead.BitmapHeight Then
						Exit Sub
					End If
					
					UndoFileSet()
					
					u = New Zukei
					u.intType = 46
					u.lngValue1 = mlngStartX
					u.lngValue2 = mlngStartY
					u.lngValue3 = c2bX(X)
					u.lngValue4 = c2bY(Y)
					bx0 = u.lngValue3
					by0 = u.lngValue4
					u.lngValue5 = (u.lngValue1 + u.lngValue3) / 2
					u.lngValue6 = (u.lngValue2 + u.lngValue4) / 2
					
					u.lngValue7 = 4
					u.lngValue8 = mlngBezierSeqNumber3 + mlngGroopNo3 * 100
					
					mlngBezierSeqNumber3 = mlngBezierSeqNumber3 + 1
					
					mcolZukeis.Add(u)
					u = Nothing
					
					L_W.Ratio = lead.DstWidth / lead.SrcWidth
					L_W.OffsetX = -lead.DstLeft * lead.SrcWidth / lead.DstWidth
					L_W.OffsetY = -lead.DstTop * lead.SrcWidth / lead.DstWidth
					
					mlngStartX = bx0
					mlngStartY = by0
					mlngBeforeX = -99999
					mlngBeforeY = -99999
					
				Else
					'Snap用
					If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > lead.BitmapWidth Or c2bY(Y) > lead.BitmapHeight Then
						ChangeMode(0)
						lead.ForceRepaint()
						Exit Sub
					End If
					
					ChangeMode(0)
					lead.ForceRepaint()
				End If
				
		End Select
		
	End Sub
	
	
End Module
