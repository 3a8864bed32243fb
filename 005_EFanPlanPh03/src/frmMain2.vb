' Lets the user draw room and exclusion rectangles over up to four drawing images, computes the
' resulting floor area, and writes the areas and rectangle corners back to the room grid on
' frmMain. Load calls InitiailizeControl and marks the form with Tag "Initialize". The first
' Activated event then runs DisplayPage, SetFlexZumen and ProcessPageInDivide, and resets the tab
' so SelectedIndexChanged loads the first drawing. The drawn figures live in mcolZukeis and the
' editing mode lives in mintCurrentMode; the mouse, paint, key and toolbar handlers all share
' both. Per-room results collect in flexRoom2 until cmdOK copies them back by row index.
Option Strict Off
Option Explicit On
Partial Friend Class frmMain2
	
	''' <summary>
	''' Declared with upper bound 4, so it has five slots, but InitiailizeControl fills only 0 to 3,
	''' one placeholder label per tab page.
	''' </summary>
	Private lblLead(4) As System.Windows.Forms.Label
	''' <summary>
	''' Image controls indexed by tab page, so code can use TabControl.SelectedIndex directly as the
	''' index; slot 4 is never assigned here.
	''' </summary>
	Public leadMain(4) As AxTalsaZa.AxLEAD
	
	''' <summary>
	''' Binds the designer controls into the indexed arrays. It must run before any handler indexes
	''' lblLead or leadMain, which is why frmMain_Load calls it first.
	''' </summary>
	Private Sub InitiailizeControl()
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		' Lets the form's KeyDown see keys before the focused control does, which frmMain_KeyDown
		' relies on for shortcut keys and nudging.
		KeyPreview = True
		
		lblLead(0) = lblLead_0
		lblLead(1) = lblLead_1
		lblLead(2) = lblLead_2
		lblLead(3) = lblLead_3
		
		leadMain(0) = leadMain_0
		leadMain(1) = leadMain_1
		leadMain(2) = leadMain_2
		leadMain(3) = leadMain_3
		
		Call OpenMstDB()
		
		picPageDivide.TabStop = False
		txtRoomAreaZumen.ReadOnly = True
		
		With tlbMain
			.Items("Delete").Enabled = False
			.Items("RotateL").Enabled = False
			.Items("RotateR").Enabled = False
		End With
		Dim i As Short
		' GetUpperBound(0) is 4, so this visits indexes 0 to 3, exactly the slots filled above.
		For i = 0 To leadMain.GetUpperBound(0) - 1
			With leadMain(i)
				.Appearance = 0
				.TabStop = False
				.FrameThickness = 0
			End With
		Next 
		' 2007.12.10 (図面追加機能)
		If L_W.ZumenCnt >= 1 Then
			' Blanks the captions of tabs beyond the drawing count; for example, ZumenCnt 2 clears
			' tabs 3 and 4. With 0 drawings, or 4 or more, every caption is left as is.
			With TabControl
				If L_W.ZumenCnt = 1 Then
					.TabPages(1).Text = ""
					.TabPages(2).Text = ""
					.TabPages(3).Text = ""
				End If
				If L_W.ZumenCnt = 2 Then
					.TabPages(2).Text = ""
					.TabPages(3).Text = ""
				End If
				If L_W.ZumenCnt = 3 Then
					.TabPages(3).Text = ""
				End If
			End With
		End If
		
		Cursor = System.Windows.Forms.Cursors.Default
	End Sub
	''' <summary>
	''' Shows the toolbar, hides items 15 to 32 by position, and applies the stored zoom.
	''' gIni.intScaleType is 1-based, so it must be at least 1 and the item at that index must be a
	''' ToolStripButton, or the cast fails.
	''' </summary>
	Public Sub DisplayPage()
		
		Dim i As Short
		' 部屋画面の場合
		tlbMain.Visible = True
		For i = 15 To 32
			tlbMain.Items(i).Visible = False
		Next 
		Text = "換気プラン作成支援 - 部屋設定"
		CType(tlbMain.Items(gIni.intScaleType - 1), System.Windows.Forms.ToolStripButton).Checked = True
		ZoomAlign(CType(tlbMain.Items(gIni.intScaleType - 1), System.Windows.Forms.ToolStripButton))
	End Sub
	''' <summary>
	''' Sums rectangle areas by inclusion-exclusion. Type 2 figures add their area, and type 3
	''' figures subtract only the parts that overlap what is already counted. The sum is then
	''' multiplied by the square of lblScale and divided by 1000². For example, room rectangles
	''' (0,0)-(10,10) and (5,0)-(15,10) give 100 + 100 - 50 = 150; at scale 100 the result is 150 ×
	''' 10000 / 1000000 = 1.5.
	''' </summary>
	Public Function CalcRoomArea() As Double
		Dim Areas() As AREA_CALCULATE
		Dim i2 As Short
		Dim X1, X2, Y1, Y2 As Integer
		Dim newZukei As Zukei
		Dim intAreaCnt As Integer
		Dim intJ, intI As Integer
		Dim Flg1, Flg2 As Boolean
		' --.1.5 会社追加(提案№2より)△0002
		Dim colPro As New Collection
		Dim colNega As New Collection
		
		Dim CalcX1, CalcY1, CalcX2, CalcY2 As Integer
		Dim AreadType, I As Short
		' ---
		Dim CalcArea As Double
		
		' ---start 3.1.17会社追加▽0005
		' 領域面積の台帳をマイナス要素(除外領域)とプラス要素(部屋領域)に分ける
		For Each newZukei In mcolZukeis
			' Only types 2 and 3 take part in the area; every other figure type is ignored here.
			If newZukei.intType = 2 Then
				' プラス要素
				colPro.Add(newZukei)
			Else
				If newZukei.intType = 3 Then
					' マイナス要素
					colNega.Add(newZukei)
				End If
			End If
		Next newZukei
		' ---end 3.1.17
		
		CalcArea = 0
		' Starts at -1 so the first ReDim creates index 0. With no room rectangles Areas stays
		' unallocated, but the exclusion pass then loops 0 to -1 and never reads it, so the result
		' is 0.
		intAreaCnt = -1
		For i2 = 0 To colPro.Count - 1
			intAreaCnt = intAreaCnt + 1
			ReDim Preserve Areas(intAreaCnt)
			newZukei = colPro(i2 + 1)
			Areas(intAreaCnt).X1 = newZukei.lngValue1
			Areas(intAreaCnt).Y1 = newZukei.lngValue2
			' Corners are derived from the anchor point plus the width and height in lngValue5 and
			' lngValue6.
			Areas(intAreaCnt).X2 = newZukei.lngValue1 + newZukei.lngValue5
			Areas(intAreaCnt).Y2 = newZukei.lngValue2 + newZukei.lngValue6
			' Type is the sign applied to this piece's area: +1 for a room rectangle, and ±1 for
			' overlap pieces.
			Areas(intAreaCnt).type = 1
			newZukei = Nothing
			CalcArea = CalcArea + ((Areas(intAreaCnt).X2 - Areas(intAreaCnt).X1) * (Areas(intAreaCnt).Y2 - Areas(intAreaCnt).Y1))
			CalcX1 = Areas(intAreaCnt).X1
			CalcY1 = Areas(intAreaCnt).Y1
			CalcX2 = Areas(intAreaCnt).X2
			CalcY2 = Areas(intAreaCnt).Y2
			AreadType = Areas(intAreaCnt).type
			' VB evaluates the loop bound once, so the new rectangle is compared only with entries
			' that existed before it, not with the overlap pieces this pass appends.
			For intJ = 0 To intAreaCnt - 1
				' 重なり確認
				Flg1 = False
				Flg2 = False
				' Each axis tests three ways of overlapping: the new start lies inside the
				' existing span, the new end lies inside it, or the new span covers it. Spans that
				' only touch still match and add a zero-width piece, which contributes 0.
				If Areas(intJ).X1 <= CalcX1 And CalcX1 <= Areas(intJ).X2 Then
					Flg1 = True
					X1 = CalcX1
					If Areas(intJ).X1 <= CalcX2 And CalcX2 <= Areas(intJ).X2 Then
						X2 = CalcX2
					Else
						X2 = Areas(intJ).X2
					End If
				Else
					If Areas(intJ).X1 <= CalcX2 And CalcX2 <= Areas(intJ).X2 Then
						Flg1 = True
						X1 = Areas(intJ).X1
						X2 = CalcX2
					Else
						If CalcX1 <= Areas(intJ).X1 And Areas(intJ).X2 <= CalcX2 Then
							Flg1 = True
							X1 = Areas(intJ).X1
							X2 = Areas(intJ).X2
						End If
					End If
				End If
				If Areas(intJ).Y1 <= CalcY1 And CalcY1 <= Areas(intJ).Y2 Then
					Flg2 = True
					Y1 = CalcY1
					If Areas(intJ).Y1 <= CalcY2 And CalcY2 <= Areas(intJ).Y2 Then
						Y2 = CalcY2
					Else
						Y2 = Areas(intJ).Y2
					End If
				Else
					If Areas(intJ).Y1 <= CalcY2 And CalcY2 <= Areas(intJ).Y2 Then
						Flg2 = True
						Y1 = Areas(intJ).Y1
						Y2 = CalcY2
					Else
						If CalcY1 <= Areas(intJ).Y1 And Areas(intJ).Y2 <= CalcY2 Then
							Flg2 = True
							Y1 = Areas(intJ).Y1
							Y2 = Areas(intJ).Y2
						End If
					End If
				End If
				If Flg1 = True And Flg2 = True Then
					intAreaCnt = intAreaCnt + 1
					ReDim Preserve Areas(intAreaCnt)
					Areas(intAreaCnt).X1 = X1
					Areas(intAreaCnt).Y1 = Y1
					Areas(intAreaCnt).X2 = X2
					Areas(intAreaCnt).Y2 = Y2
					' Flips the product of the two signs, so overlap of two positives is
					' subtracted and overlap with a negative piece is added back; in the worked
					' example the second rectangle meets the first over (5,0)-(10,10), so 50 is
					' subtracted.
					Areas(intAreaCnt).type = CShort(AreadType * Areas(intJ).type * -1)
					CalcArea = CalcArea + ((Areas(intAreaCnt).X2 - Areas(intAreaCnt).X1) * (Areas(intAreaCnt).Y2 - Areas(intAreaCnt).Y1) * Areas(intAreaCnt).type)
				End If
			Next intJ
		Next i2
		
		' The exclusion rectangle itself is never stored or subtracted, only its overlaps with
		' existing pieces. For example, exclusion (8,8)-(12,12) against room (0,0)-(10,10) removes
		' just the 2 × 2 = 4 inside the room.
		For i2 = 0 To colNega.Count - 1
			newZukei = colNega(i2 + 1)
			CalcX1 = newZukei.lngValue1
			CalcY1 = newZukei.lngValue2
			CalcX2 = newZukei.lngValue1 + newZukei.lngValue5
			CalcY2 = newZukei.lngValue2 + newZukei.lngValue6
			AreadType = -1
			newZukei = Nothing
			' Recomputed per exclusion, so later exclusions also meet the pieces earlier
			' exclusions appended, which adds back any region two exclusions both removed.
			intI = intAreaCnt + 1
			For intJ = 0 To intI - 1
				Flg1 = False
				Flg2 = False
				If Areas(intJ).X1 <= CalcX1 And CalcX1 <= Areas(intJ).X2 Then
					Flg1 = True
					X1 = CalcX1
					If Areas(intJ).X1 <= CalcX2 And CalcX2 <= Areas(intJ).X2 Then
						X2 = CalcX2
					Else
						X2 = Areas(intJ).X2
					End If
				Else
					If Areas(intJ).X1 <= CalcX2 And CalcX2 <= Areas(intJ).X2 Then
						Flg1 = True
						X1 = Areas(intJ).X1
						X2 = CalcX2
					Else
						If CalcX1 <= Areas(intJ).X1 And Areas(intJ).X2 <= CalcX2 Then
							Flg1 = True
							X1 = Areas(intJ).X1
							X2 = Areas(intJ).X2
						End If
					End If
				End If
				If Areas(intJ).Y1 <= CalcY1 And CalcY1 <= Areas(intJ).Y2 Then
					Flg2 = True
					Y1 = CalcY1
					If Areas(intJ).Y1 <= CalcY2 And CalcY2 <= Areas(intJ).Y2 Then
						Y2 = CalcY2
					Else
						Y2 = Areas(intJ).Y2
					End If
				Else
					If Areas(intJ).Y1 <= CalcY2 And CalcY2 <= Areas(intJ).Y2 Then
						Flg2 = True
						Y1 = Areas(intJ).Y1
						Y2 = CalcY2
					Else
						If CalcY1 <= Areas(intJ).Y1 And Areas(intJ).Y2 <= CalcY2 Then
							Flg2 = True
							Y1 = Areas(intJ).Y1
							Y2 = Areas(intJ).Y2
						End If
					End If
				End If
				If Flg1 = True And Flg2 = True Then
					intAreaCnt = intAreaCnt + 1
					ReDim Preserve Areas(intAreaCnt)
					Areas(intAreaCnt).X1 = X1
					Areas(intAreaCnt).Y1 = Y1
					Areas(intAreaCnt).X2 = X2
					Areas(intAreaCnt).Y2 = Y2
					' The sign is -1 times the piece's sign: a positive piece is reduced and a
					' negative piece is restored.
					Areas(intAreaCnt).type = CShort(AreadType * Areas(intJ).type)
					CalcArea = CalcArea + ((Areas(intAreaCnt).X2 - Areas(intAreaCnt).X1) * (Areas(intAreaCnt).Y2 - Areas(intAreaCnt).Y1) * Areas(intAreaCnt).type)
				End If
			Next intJ
		Next i2
		' Empties the local collections by removing item 1 once for each original element.
		For I = 1 To colPro.Count
			colPro.Remove(1)
		Next 
		For I = 1 To colNega.Count
			colNega.Remove(1)
		Next 
		' 1cm = 1m建て面積処理
		CalcRoomArea = (CalcArea * (CDblSafty((lblScale.Text)) ^ 2)) / (1000 ^ 2)
	End Function
	''' <summary>
	''' Prepares the form for work: it loads drawing 1 into the first image when any drawing exists
	''' and resets the selected page's origin and clip rectangle. It then zeroes the area box, takes
	''' the scale from column 2 of frmMain.flexZumen, and seeds flexRoom2 from frmMain.flexRoom.
	''' </summary>
	Public Function ProcessPageInDivide() As Boolean
		Dim i As Short
		Dim ctlFlexRoom As C1.Win.C1FlexGrid.C1FlexGrid
		Dim idxPage As Short
		
		idxPage = TabControl.SelectedIndex
		
		lblLead(0).Visible = False
		ProcessPageInDivide = True
		
		ProcessPageInDivide = False
		' ---
		If L_W.ZumenCnt = 0 Then
			lblLead(0).Visible = True
		Else
			lblLead(0).Visible = False
			L_W.ZumenID = 1
			' The path is work folder\KanriNo\file name, with the name taken from column 1 of
			' flexZumen at row ZumenID - 1, which is 0 here.
			leadMain(0).Load(gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & frmMain.flexZumen(1, CInt(L_W.ZumenID - 1)).Value, 24, 1, 1)
		End If
		
		leadMain(idxPage).DstTop = 0
		leadMain(idxPage).DstLeft = 0
		leadMain(idxPage).SetDstClipRect(leadMain(idxPage).DstLeft, leadMain(idxPage).DstTop, leadMain(idxPage).DstWidth, leadMain(idxPage).DstHeight)
		
		txtRoomAreaZumen.Text = "0.00"
		If L_W.ZumenCnt = 0 Then
		Else
			lblScale.Text = CStr(frmMain.flexZumen(2, CInt(L_W.ZumenID - 1)).Value)
		End If
		
		' ベースを作成する
		ctlFlexRoom = flexRoom2
		' Rows are matched one to one with frmMain.flexRoom; cmdOK_Click writes back by the same
		' row index, so the two grids must keep equal row order.
		ctlFlexRoom.Rows.Count = frmMain.flexRoom.Rows.Count
		For i = 1 To frmMain.flexRoom.Rows.Count - 1
			
			' Only columns 5 and 6 of the main room grid are copied, into columns 0 and 1,
			' starting from row 1.
			ctlFlexRoom.SetData(i, 0, frmMain.flexRoom.GetData(i, 5))
			ctlFlexRoom.SetData(i, 1, frmMain.flexRoom.GetData(i, 6))
		Next 
		ProcessPageInDivide = True
		mintCurrentMode = 0
		' Called with button, shift and both coordinates all zero, right after the mode is reset
		' to 0.
		LEAD_MouseDown(0, 0, 0, 0)
	End Function
	
	' === 20080408 追加 start
	' 種類拡大 start
	Private Structure AREA_CALCULATE
		Dim X1 As Integer
		Dim Y1 As Integer
		Dim X2 As Integer
		Dim Y2 As Integer
		Dim type As Short
	End Structure
	' 種類拡大 end
	' === 20080408 追加 end
	Private Sub cmdDeleteAreaAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDeleteAreaAll.Click
		Dim idxPage As Short
		idxPage = TabControl.SelectedIndex
		Dim i As Short
		If MsgBox("図面上の部屋領域・除外領域をクリアします。" & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then
		Else
			For i = 1 To mcolZukeis.Count
				mcolZukeis.Remove(1)
			Next 
			Call ChangeMode(0)
			' 再描画
			leadMain(idxPage).ForceRepaint()
			
			txtRoomAreaZumen.Text = CStr(CalcRoomArea)
		End If
	End Sub
	
	Private Sub cmdExceptionArea_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExceptionArea.Click
		' Toggles the exclusion-drawing mode 5; pressing the button again returns to mode 0.
		If mintCurrentMode <> 5 Then
			Call ChangeMode(5)
		Else
			Call ChangeMode(0)
		End If
	End Sub
	
	Private Sub cmdRoomArea_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRoomArea.Click
		' Toggles the room-drawing mode 4 in the same way, returning to mode 0 on a second press.
		If mintCurrentMode <> 4 Then
			Call ChangeMode(4)
		Else
			Call ChangeMode(0)
		End If
	End Sub
	
	Private Sub frmMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		
		' Activated fires on every activation; the Tag set in frmMain_Load limits this block to
		' the first one, and clearing it stops it from repeating.
		If Me.Tag = "Initialize" Then
			Me.Tag = ""
			Cursor = System.Windows.Forms.Cursors.WaitCursor
			
			' Phase 6 is one of the phases in which frmMain_KeyDown accepts nudge keys.
			L_W.PhaseNo = 6
			Call DisplayPage()
			' The Boolean results of SetFlexZumen and ProcessPageInDivide are not acted on.
			If SetFlexZumen() = False Then
			End If
			If ProcessPageInDivide() = False Then
			End If
			If L_W.ZumenCnt = 0 Then
				lblLead(0).Visible = True
			Else
				lblLead(0).Visible = False
			End If
			' Going through -1 forces SelectedIndexChanged even when tab 0 is already selected, so
			' the first drawing is loaded by that handler.
			TabControl.SelectedIndex = -1
			TabControl.SelectedIndex = 0
			
			Cursor = System.Windows.Forms.Cursors.Default
		End If
	End Sub
	
	Private Sub frmMain_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		' In mode 2, Delete, N, L and R act like the matching toolbar buttons, but only while
		' those buttons are enabled.
		If mintCurrentMode = 2 Then
			Select Case KeyCode
				Case System.Windows.Forms.Keys.Delete
					If tlbMain.Items("Delete").Enabled = True Then
						tlbMain_ButtonClick(tlbMain.Items("Delete"), New System.EventArgs())
						KeyCode = 0
					End If
				Case System.Windows.Forms.Keys.N
					If tlbMain.Items("SelectNext").Enabled = True Then
						tlbMain_ButtonClick(tlbMain.Items("SelectNext"), New System.EventArgs())
						KeyCode = 0
					End If
				Case System.Windows.Forms.Keys.L
					If tlbMain.Items("RotateL").Enabled = True Then
						tlbMain_ButtonClick(tlbMain.Items("RotateL"), New System.EventArgs())
						KeyCode = 0
					End If
				Case System.Windows.Forms.Keys.R
					If tlbMain.Items("RotateR").Enabled = True Then
						tlbMain_ButtonClick(tlbMain.Items("RotateR"), New System.EventArgs())
						KeyCode = 0
					End If
			End Select
		End If
		
		Me.Enabled = False
		Me.Enabled = True
		
		Dim newZukei As Zukei
		newZukei = Nothing
		
		
		Dim idxPage As Short
		idxPage = TabControl.SelectedIndex
		
		If L_W.PhaseNo = 6 Or L_W.PhaseNo = 9 Or L_W.PhaseNo = 12 Or L_W.PhaseNo = 13 Then
			' キーコードによる分岐
			Select Case KeyCode
				Case System.Windows.Forms.Keys.A, System.Windows.Forms.Keys.S, System.Windows.Forms.Keys.W, System.Windows.Forms.Keys.Z, System.Windows.Forms.Keys.NumPad2, System.Windows.Forms.Keys.NumPad4, System.Windows.Forms.Keys.NumPad6, System.Windows.Forms.Keys.NumPad8
					
					' Nudging applies only in mode 2 and moves the first selected figure by m2b(1)
					' × Distance, which is 0.5 normally or 10 with Shift held.
					If Not (mintCurrentMode = 2) Then Exit Sub
					
					For	Each newZukei In mcolZukeis
						If newZukei.blnSelect = True Then Exit For
					Next newZukei
					' If the loop ends without Exit For, newZukei still holds the last figure, so
					' blnSelect is checked again; Nothing covers an empty collection.
					If newZukei Is Nothing OrElse newZukei.blnSelect = False Then Exit Sub
					Dim Distance As Single
					If eventArgs.Shift Then
						Distance = 10
					Else
						Distance = 0.5
					End If
					Select Case newZukei.intType
						' These types move by their anchor point only, so width and height stored
						' elsewhere are kept.
						Case 0, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 14, 15, 16, 18, 19, 20, 21, 22, 26, 27, 29, 30, 31, 32, 33, 34, 35, 36, 37
							Select Case KeyCode
								Case System.Windows.Forms.Keys.W, System.Windows.Forms.Keys.NumPad8
									newZukei.lngValue2 = newZukei.lngValue2 - (m2b(1) * Distance)
								Case System.Windows.Forms.Keys.Z, System.Windows.Forms.Keys.NumPad2
									newZukei.lngValue2 = newZukei.lngValue2 + (m2b(1) * Distance)
								Case System.Windows.Forms.Keys.A, System.Windows.Forms.Keys.NumPad4
									newZukei.lngValue1 = newZukei.lngValue1 - (m2b(1) * Distance)
								Case System.Windows.Forms.Keys.S, System.Windows.Forms.Keys.NumPad6
									newZukei.lngValue1 = newZukei.lngValue1 + (m2b(1) * Distance)
							End Select
							KeyCode = 0
						' Types 17 and 25 move both stored points (values 1/2 and 3/4), which
						' shifts the whole figure without changing its length.
						Case 17, 25
							Select Case KeyCode
								Case System.Windows.Forms.Keys.W, System.Windows.Forms.Keys.NumPad8
									newZukei.lngValue2 = newZukei.lngValue2 - (m2b(1) * Distance)
									newZukei.lngValue4 = newZukei.lngValue4 - (m2b(1) * Distance)
								Case System.Windows.Forms.Keys.Z, System.Windows.Forms.Keys.NumPad2
									newZukei.lngValue2 = newZukei.lngValue2 + (m2b(1) * Distance)
									newZukei.lngValue4 = newZukei.lngValue4 + (m2b(1) * Distance)
								Case System.Windows.Forms.Keys.A, System.Windows.Forms.Keys.NumPad4
									newZukei.lngValue1 = newZukei.lngValue1 - (m2b(1) * Distance)
									newZukei.lngValue3 = newZukei.lngValue3 - (m2b(1) * Distance)
								Case System.Windows.Forms.Keys.S, System.Windows.Forms.Keys.NumPad6
									newZukei.lngValue1 = newZukei.lngValue1 + (m2b(1) * Distance)
									newZukei.lngValue3 = newZukei.lngValue3 + (m2b(1) * Distance)
							End Select
							KeyCode = 0
					End Select
					
					' Repaints even when the figure's type matched no case and nothing moved.
					leadMain(idxPage).ForceRepaint()
					
					newZukei = Nothing
					
			End Select
		End If
	End Sub
	
	Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Call InitiailizeControl()
		Me.Tag = "Initialize"
		' Shows the form right away so that the Activated handler runs the one-time setup.
		Me.Show()
	End Sub
	
	
	
	
	Private Sub TabControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.Click
		Dim i As Integer
		' フォーカス制御
		i = TabControl.SelectedIndex
		' Stops the user from staying on a tab with no drawing by moving to the last used tab, or
		' to tab 0 when there are none; for example, with ZumenCnt 2 a click on index 3 goes to
		' index 1.
		If i + 1 > L_W.ZumenCnt Then
			TabControl.SelectedIndex = Math.Max(L_W.ZumenCnt - 1, 0)
		End If
	End Sub
	
	Private Sub TabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
		Dim i As Integer
		Dim strFileName As String
		Dim strTemp As String
		i = TabControl.SelectedIndex
		If i = -1 Then
			Exit Sub
		End If
		' ZumenID is the 1-based drawing number matching this tab.
		L_W.ZumenID = CShort(i + 1)
		
		'--- 20080128 追加(図面がない場合の対応!)
		'図面ない場合の処理追加 2007.12.15
		If L_W.ZumenCnt = 0 Then
			Exit Sub
		End If
		'---
		
		' = 20071019 会社追加 start(表示ずれの対応)
		Dim intZukeiCount As Integer
		' Figures belong to one drawing, so switching tabs discards them all before the new image
		' loads.
		For intZukeiCount = 1 To mcolZukeis.Count
			mcolZukeis.Remove(1)
		Next 
		strTemp = gIni.strWorkFolder & "\" & L_W.KanriNo & "\"
		' A blank file name in flexZumen leaves the image and scale untouched; the page is only
		' repainted.
		If Trim(frmMain.flexZumen(1, i).Value) <> "" Then
			Cursor = System.Windows.Forms.Cursors.WaitCursor
			' Errors from the Dir lookup are ignored so that a failed lookup does not stop the tab
			' switch.
			On Error Resume Next
			strFileName = Dir(strTemp & Trim(frmMain.flexZumen(1, i).Value))
			gstrFileName = strTemp & Trim(strFileName)
			On Error GoTo 0
			'--- ここまで
			If gstrFileName <> "" Then
				On Error Resume Next
				strFileName = Dir(strTemp & Trim(frmMain.flexZumen(1, i).Value))
				gstrFileName = strTemp & Trim(strFileName)
				On Error GoTo 0
				'--- ここまで
				If strFileName <> "" Then
					leadMain(i).Load(gstrFileName, 24, 1, 1)
					leadMain(i).BorderStyle = 0
					lblLead(i).Visible = False
				Else
					leadMain(i).Bitmap = 0
					leadMain(i).BorderStyle = 1
					lblLead(i).Visible = True
				End If
			Else
				leadMain(i).Bitmap = 0
				leadMain(i).BorderStyle = 1
				lblLead(i).Visible = True
			End If
			' The scale comes from column 2 of the same flexZumen row; CalcRoomArea reads it from
			' lblScale.
			lblScale.Text = frmMain.flexZumen(2, i).Value
			
			Cursor = System.Windows.Forms.Cursors.Default
		End If
		leadMain(i).ForceRepaint()
	End Sub
	
	''' <summary>
	''' All four image controls share these handlers, which pass the event fields on as plain
	''' positional arguments.
	''' </summary>
	Private Sub leadMain_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseDownEvent) Handles leadMain_0.MouseDownEvent, leadMain_1.MouseDownEvent, leadMain_2.MouseDownEvent, leadMain_3.MouseDownEvent
		Call LEAD_MouseDown(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
	End Sub
	Private Sub leadMain_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseMoveEvent) Handles leadMain_0.MouseMoveEvent, leadMain_1.MouseMoveEvent, leadMain_2.MouseMoveEvent, leadMain_3.MouseMoveEvent
		Call LEAD_MouseMove(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
	End Sub
	Private Sub leadMain_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseUpEvent) Handles leadMain_0.MouseUpEvent, leadMain_1.MouseUpEvent, leadMain_2.MouseUpEvent, leadMain_3.MouseUpEvent
		Call LEAD_MouseUp(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
	End Sub
	
	Private Sub leadMain_0_PaintEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles leadMain_0.PaintEvent, leadMain_1.PaintEvent, leadMain_2.PaintEvent, leadMain_3.PaintEvent
		
		Call LEAD_Paint()
	End Sub
	
	Private Sub leadMain_RubberBand(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles leadMain_0.RubberBand, leadMain_1.RubberBand, leadMain_2.RubberBand, leadMain_3.RubberBand
		
		Call LEAD_RubberBand()
	End Sub
	
	''' <summary>
	''' Every listed toolbar item goes through ZukeiMenuSelect; frmMain_KeyDown calls this handler
	''' directly to reuse the same path.
	''' </summary>
	Private Sub tlbMain_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AlignSource.Click, AlignAll.Click, AlignWidth.Click, SelectNow.Click, Zoom.Click, SelectNext.Click, Copy.Click, Paste.Click, Delete.Click
		Dim Button As System.Windows.Forms.ToolStripItem = CType(eventSender, System.Windows.Forms.ToolStripItem)
		Call ZukeiMenuSelect(Button)
	End Sub
	
	Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Stores the shown area and the drawing number in the current flexRoom2 row. The corners come
	''' from the first type 2 figure only; with none present, the row keeps its old corner values.
	''' </summary>
	Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
		
		
		flexRoom2.SetData(flexRoom2.Row, "Area", txtRoomAreaZumen.Text)
		flexRoom2.SetData(flexRoom2.Row, "ZumenID", TabControl.SelectedIndex + 1)
		Dim newZukei As Zukei
		For Each newZukei In mcolZukeis
			If newZukei.intType = 2 Then
				flexRoom2.SetData(flexRoom2.Row, "X1", newZukei.lngValue1)
				flexRoom2.SetData(flexRoom2.Row, "Y1", newZukei.lngValue2)
				flexRoom2.SetData(flexRoom2.Row, "X2", newZukei.lngValue1 + newZukei.lngValue5)
				flexRoom2.SetData(flexRoom2.Row, "Y2", newZukei.lngValue2 + newZukei.lngValue6)
				Exit For
			End If
		Next 
	End Sub
	
	''' <summary>
	''' Blanks Area in every data row, and cmdOK_Click skips blank rows, so pending results are
	''' dropped.
	''' </summary>
	Private Sub cmdCls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCls.Click
		Dim i As Short
		For i = 1 To flexRoom2.Rows.Count - 1
			flexRoom2.SetData(i, "Area", "")
		Next 
	End Sub
	
	''' <summary>
	''' Copies each row that has an Area into the same row of frmMain.flexRoom: area in column 9,
	''' drawing number in 19, its label in 20 and corners in 26 to 29. It then recalculates that row
	''' and closes the form.
	''' </summary>
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		
		Dim i As Short
		For i = 1 To flexRoom2.Rows.Count - 1
			If flexRoom2.GetData(i, "Area") <> "" Then
				frmMain.flexRoom.SetData(i, 9, flexRoom2.GetData(i, "Area"))
				frmMain.flexRoom.SetData(i, 19, flexRoom2.GetData(i, "ZumenID"))
				' Only drawing numbers 1 to 4 get a label; any other value leaves column 20
				' unchanged.
				Select Case flexRoom2.GetData(i, "ZumenID")
					Case 1
						frmMain.flexRoom.SetData(i, 20, "図面１")
					Case 2
						frmMain.flexRoom.SetData(i, 20, "図面２")
					Case 3
						frmMain.flexRoom.SetData(i, 20, "図面３")
					Case 4
						frmMain.flexRoom.SetData(i, 20, "図面４")
				End Select
				frmMain.flexRoom.SetData(i, 26, flexRoom2.GetData(i, "X1"))
				frmMain.flexRoom.SetData(i, 27, flexRoom2.GetData(i, "Y1"))
				frmMain.flexRoom.SetData(i, 28, flexRoom2.GetData(i, "X2"))
				frmMain.flexRoom.SetData(i, 29, flexRoom2.GetData(i, "Y2"))
				' This also changes the shared gIni setting, not only the grid cell written next.
				gIni.intAreaCalcType = 0 '手動入力
				frmMain.flexRoom.SetData(i, 22, gIni.intAreaCalcType)
				Call frmMain.CalculateCapacity((i), 9)
			End If
		Next 
		Me.Close()
	End Sub
End Class
