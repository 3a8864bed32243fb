' Routes mouse, paint, rubber-band and scroll events from the four page controls leadMain_0 to
' leadMain_3 to shared LEAD_ routines, after choosing a context menu from the selected shape. It
' also adds pasted pictures to mcolZukeis as new shapes and, on toolbar clicks, recomputes undo
' group numbers and the vent size selection. Tabs switch pages through page-out and page-in steps,
' and the menu buttons jump to other phases. The handlers share mintCurrentMode, mcolZukeis,
' gintCopyFlg and L_W.ZumenID, which is 1-based, so every handler indexes leadMain with ZumenID -
' 1.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	''UPGRADE_NOTE: leadMain イベントは Private に引き上げられました。 ヘルプ 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"' をクリックしてください。
	''変更する場合は全ての入力部を修正する事。 CheckZumenData
	Private Sub leadMain_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseDownEvent) Handles leadMain_0.MouseDownEvent, leadMain_1.MouseDownEvent, leadMain_2.MouseDownEvent, leadMain_3.MouseDownEvent
		Dim objZukei As Zukei
		
		' Every move, resize, zoom and dimension-edit mode listed here passes the press straight
		' to LEAD_MouseDown; only outside these modes does button 2 get the separate handling
		' below.
		If mintCurrentMode = FanPlanMainEnum.ZumenAreaMoveMode Or mintCurrentMode = FanPlanMainEnum.ZumenAreaSizeMode Then 
			LEAD_MouseDown(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
		ElseIf mintCurrentMode = FanPlanMainEnum.SunpouMoveMode Or mintCurrentMode = FanPlanMainEnum.SunpouSizeMode Then 
			LEAD_MouseDown(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
		ElseIf mintCurrentMode = FanPlanMainEnum.HanreiMoveMode Or mintCurrentMode = FanPlanMainEnum.HanreiSizeMode Then 
			LEAD_MouseDown(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
		ElseIf mintCurrentMode = FanPlanMainEnum.ZoomMoveMode Or mintCurrentMode = FanPlanMainEnum.ZoomMode Then 
			LEAD_MouseDown(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
		ElseIf mintCurrentMode = FanPlanMainEnum.SunpouEditMode Or mintCurrentMode = FanPlanMainEnum.SunpouEditMoveMode Or mintCurrentMode = FanPlanMainEnum.SunpouEditSizeMode Or mintCurrentMode = FanPlanMainEnum.SunpouEditRenMode Or mintCurrentMode = FanPlanMainEnum.SunpouEditPointMoveMode Then 
			LEAD_MouseDown(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
		ElseIf eventArgs.button = 2 Then 
			'コンテキストメニュー時は選択枠を消す処理を行わない.
			For	Each objZukei In mcolZukeis
				' The scan stops at the first selected shape, but its result is dropped right
				' after, and this branch never calls LEAD_MouseDown for a right click.
				If objZukei.blnSelect Then Exit For
			Next objZukei
			''UPGRADE_NOTE: オブジェクト objZukei をクリーンアップしています。 ヘルプ 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"' をクリックしてください。
			objZukei = Nothing 
			
			'コピー後のコンテキストから直接貼付け処理を行う場合
			If mintCurrentMode = 0 Then 
				' Only when the mode is 0 and gintCopyFlg is exactly 1 is the click point stored
				' in gintPaste_X and gintPaste_Y; any other flag value leaves the previous point
				' in place.
				If gintCopyFlg = 1 Then 
					gintPaste_X = eventArgs.x
					gintPaste_Y = eventArgs.y
				End If
			End If
		Else
			' Any remaining press, such as a left click in select mode, also goes to
			' LEAD_MouseDown.
			LEAD_MouseDown(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
		End If
	End Sub
	
	''UPGRADE_NOTE: leadMain イベントは Private に引き上げられました。 ヘルプ 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"' をクリックしてください。
	''変更する場合は全ての入力部を修正する事。 CheckZumenData
	Private Sub leadMain_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseMoveEvent) Handles leadMain_0.MouseMoveEvent, leadMain_1.MouseMoveEvent, leadMain_2.MouseMoveEvent, leadMain_3.MouseMoveEvent
		Dim intZumenID As Short
		Dim W_Zukei As Zukei
		
		' leadMain is indexed from 0 while L_W.ZumenID starts at 1, so page 1 maps to control 0;
		' the other handlers use the same conversion.
		intZumenID = L_W.ZumenID - 1
		W_Zukei = Nothing 
		If mintCurrentMode = FanPlanMainEnum.ZumenSelectMode Then 
			' With mcintRangeMode equal to 1, an empty menu is attached, so a right click shows no
			' items.
			If mcintRangeMode = 1 Then 
				Me.ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip
			Else
				' With no shapes at all, the handler returns here, before LEAD_MouseMove and the
				' gintLineDraw_Mouse toggle are reached.
				If mcolZukeis.Count = 0 Then Return 
				' After this loop W_Zukei holds the first selected shape, or the last shape if
				' none is selected, which is why blnSelect is tested again below.
				For	Each W_Zukei In mcolZukeis
					If W_Zukei.blnSelect Then Exit For
				Next W_Zukei
				' For a selected area box, the shared MenuAreaBox item is relabelled and the vent
				' copy item is hidden before SubMenu1 is attached.
				If W_Zukei.blnSelect AndAlso W_Zukei.intType = FanPlanMainEnum.AreaBox Then 
					MenuAreaBox.Text = "共用エリア枠色変更"
					MenuVentCopy.Visible = False
					''UPGRADE_NOTE: オブジェクト W_Zukei をクリーンアップしています。 ヘルプ 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"' をクリックしてください。
					W_Zukei = Nothing 
					Me.ContextMenuStrip = SubMenu1
				ElseIf W_Zukei.blnSelect AndAlso (W_Zukei.intType = FanPlanMainEnum.VentNone Or W_Zukei.intType = FanPlanMainEnum.VentDefault Or W_Zukei.intType = FanPlanMainEnum.VentInput) Then 
					' VentInput gets the "no vent" wording, while VentNone and VentDefault get the
					' "with vent" wording; the colour caption and the copy caption follow the same
					' split.
					If W_Zukei.intType = FanPlanMainEnum.VentInput Then
						MenuAreaBox.Text = "「通気なし」シンボル　色変更"
					Else
						MenuAreaBox.Text = "「通気あり」シンボル　色変更"
					End If
					MenuVentCopy.Visible = True
					If W_Zukei.intType = FanPlanMainEnum.VentInput Then
						MenuVentCopy.Text = "「通気なし」シンボル　コピー"
					Else
						MenuVentCopy.Text = "「通気あり」シンボル　コピー"
					End If
					''UPGRADE_NOTE: オブジェクト W_Zukei をクリーンアップしています。 ヘルプ 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"' をクリックしてください。
					W_Zukei = Nothing 
					Me.ContextMenuStrip = SubMenu1
				Else
					''UPGRADE_NOTE: オブジェクト W_Zukei をクリーンアップしています。 ヘルプ 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"' をクリックしてください。
					W_Zukei = Nothing 
					' Assigning a new empty strip rather than leaving SubMenu1 attached means a
					' right click on any other selection shows nothing.
					Me.ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip
				End If
			End If
		Else
			If gintCopyFlg > 0 Then 
			End If
			' Outside select mode, the paste menu is offered whenever gintCopyFlg is positive,
			' whatever its exact value.
			If gintCopyFlg > 0 Then 
				Me.ContextMenuStrip = SubMenuPaste
			Else
				Me.ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip
			End If
		End If
		' gintLineDraw_Mouse reads 1 only while LEAD_MouseMove runs and is reset to 0 as soon as
		' the call returns.
		gintLineDraw_Mouse = 1
		LEAD_MouseMove(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
		gintLineDraw_Mouse = 0
	End Sub
	
	''UPGRADE_NOTE: leadMain イベントは Private に引き上げられました。 ヘルプ 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"' をクリックしてください。
	Private Sub leadMain_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseUpEvent) Handles leadMain_0.MouseUpEvent, leadMain_1.MouseUpEvent, leadMain_2.MouseUpEvent, leadMain_3.MouseUpEvent
		
		' Mouse up is forwarded in every mode, with no filtering by button or mode.
		LEAD_MouseUp(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)
	End Sub
	
	''UPGRADE_NOTE: leadMain イベントは Private に引き上げられました。 ヘルプ 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"' をクリックしてください。
	Private Sub leadMain_PaintEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles leadMain_0.PaintEvent, leadMain_1.PaintEvent, leadMain_2.PaintEvent, leadMain_3.PaintEvent
		
		LEAD_Paint()
	End Sub
	
	''UPGRADE_NOTE: leadMain イベントは Private に引き上げられました。 ヘルプ 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"' をクリックしてください。
	Private Sub leadMain_RubberBand(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles leadMain_0.RubberBand, leadMain_1.RubberBand, leadMain_2.RubberBand, leadMain_3.RubberBand
		LEAD_RubberBand()
	End Sub
	
	''UPGRADE_NOTE: leadMain イベントは Private に引き上げられました。 ヘルプ 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"' をクリックしてください。
	Private Sub leadMain_0_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles leadMain_0.Scroll, leadMain_1.Scroll, leadMain_2.Scroll, leadMain_3.Scroll
		Dim intZumenID As Short
		
		intZumenID = L_W.ZumenID - 1
		' Whichever control raised the scroll, only the control for the current page is repainted.
		leadMain(intZumenID).ForceRepaint()
	End Sub
	
	''UPGRADE_NOTE: leadPicturePaste イベントは Private に引き上げられました。 ヘルプ 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"' をクリックしてください。
	Private Sub leadPicturePaste_ClickEvent(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles leadPicturePaste_0.ClickEvent, leadPicturePaste_2.ClickEvent, leadPicturePaste_1.ClickEvent
		
		Dim intIndex As Short
		Dim intZumenID As Short
		Dim typZukei As Zukei
		'UPGRADE_WARNING: オブジェクト Sender.name の既定のプロパティを解決できませんでした。 ヘルプ 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		Select Case Sender.name
			' The slot is chosen by the sender's Name, so a name not listed here leaves intIndex
			' at 0.
			Case "leadPicturePaste_0"
				intIndex = 0
			Case "leadPicturePaste_1"
				intIndex = 1
			Case "leadPicturePaste_2"
				intIndex = 2
		End Select
		' A Bitmap value of 0 means the slot holds no image; the handler beeps and adds nothing.
		If leadPicturePaste(intIndex).Bitmap = 0 Then
			Beep()
			Exit Sub
		End If
		intZumenID = L_W.ZumenID - 1
		typZukei = New Zukei
		typZukei.intType = FanPlanMainEnum.Picture
		' The new picture is centred on the current page control, using half its width and height
		' converted by c2bX and c2bY.
		typZukei.lngValue1 = c2bX(leadMain(intZumenID).Width / 2)
		typZukei.lngValue2 = c2bY(leadMain(intZumenID).Height / 2)
		' The longer side is set to LayIni.Pict and the shorter side is scaled by the aspect
		' ratio. For example, with Pict 100 and a bitmap 200 wide by 400 high, lngValue5 becomes
		' m2b(50) and lngValue6 becomes m2b(100). A square bitmap takes the Else branch, which
		' gives both sides Pict.
		If leadPicturePaste(intIndex).BitmapWidth < leadPicturePaste(intIndex).BitmapHeight Then 
			typZukei.lngValue5 = m2b(CInt(LayIni.Pict * leadPicturePaste(intIndex).BitmapWidth / leadPicturePaste(intIndex).BitmapHeight))
			typZukei.lngValue6 = m2b(LayIni.Pict)
		Else
			typZukei.lngValue5 = m2b(LayIni.Pict)
			typZukei.lngValue6 = m2b(CInt(LayIni.Pict * leadPicturePaste(intIndex).BitmapHeight / leadPicturePaste(intIndex).BitmapWidth))
		End If
		' The source control's Tag is carried into strStrings, and leadLoad is set to leadSub.
		typZukei.strStrings = leadPicturePaste(intIndex).Tag
		typZukei.leadLoad = leadSub
		typZukei.blnSelect = True
		'要素追加
		mcolZukeis.Add((typZukei))
		' mcolSizeHandles is a 1-based collection and the loop bound is read once, so removing
		' item 1 Count times empties it. As a result, only the new picture's handles are present
		' afterwards.
		For intIndex = 1 To mcolSizeHandles.Count
			mcolSizeHandles.Remove(1)
		Next intIndex
		typZukei.GetSizeHandles(mcolSizeHandles)
		''UPGRADE_NOTE: オブジェクト typZukei をクリーンアップしています。 ヘルプ 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"' をクリックしてください。
		typZukei = Nothing 
		' The mode switches to select mode with the new picture already marked as selected, then
		' the current page is repainted.
		ChangeMode(FanPlanMainEnum.ZumenSelectMode)
		leadMain(intZumenID).ForceRepaint()
	End Sub
	
	Private Sub tlbMain_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AlignSource.Click, AlignAll.Click, SelectNow.Click, Zoom.Click, SelectNext.Click, Copy.Click, Paste.Click, Delete.Click, RotateL.Click, RotateR.Click, TextEdit.Click, SymbolFan.Click, SymbolFan2.Click, SymbolFan4.Click, SymbolFan5.Click, SymbolFan6.Click, SymbolFan7.Click, SymbolFan8.Click, Ventilation0.Click, Ventilation1.Click, Ventilation2.Click, Box.Click, Box2.Click, Box3.Click, Line.Click, FatLine.Click, Arrow.Click, Bezier.Click, EditText.Click, Undo.Click, Bezier3.Click, Ventilation0U.Click, Ventilation0R.Click, Ventilation0D.Click, Ventilation1D.Click, Ventilation2D.Click, FatLine2.Click, Bezier2.Click, RotateL45.Click, RotateR45.Click, AreaBox.Click
		Dim ToolBtn As System.Windows.Forms.ToolStripItem = eventSender
		Dim intIndex As Short
		Dim intSelectFanCnt As Short
		Dim strName As String
		Dim W_Zukei As Zukei
		Dim lngAreaUndoNo As Integer
		Dim lngUndoNo As Integer
		Dim lngGroupNo As Integer
		
		' MintKikiSymbol is cleared and ZukeiMenuSelect runs for every button before any
		' name-specific work. The cast assumes the sender is a ToolStripButton.
		MintKikiSymbol = 0
		ZukeiMenuSelect(CType(ToolBtn, System.Windows.Forms.ToolStripButton))
		
		strName = eventSender.name
		' For Undo, the highest group number is taken separately for ConstContent shapes and for
		' AreaBox shapes, as CInt(lngValue8 / 100). CInt rounds halves to even, so 250 gives 2 and
		' 350 gives 4. When no shape of a kind exists, its stored number is 0.
		If strName = "Undo" Then 
			lngUndoNo = 0
			lngGroupNo = 0
			For	Each W_Zukei In mcolZukeis
				If W_Zukei.intType = FanPlanMainEnum.ConstContent Then
					lngGroupNo = CInt(W_Zukei.lngValue8 / 100)
					If lngUndoNo < lngGroupNo Then lngUndoNo = lngGroupNo
				End If
			Next W_Zukei
			mlngGroopNo3 = lngUndoNo
			
			lngAreaUndoNo = 0
			For	Each W_Zukei In mcolZukeis
				If W_Zukei.intType = FanPlanMainEnum.AreaBox Then
					lngGroupNo = CInt(W_Zukei.lngValue8 / 100)
					If lngAreaUndoNo < lngGroupNo Then lngAreaUndoNo = lngGroupNo
				End If
			Next W_Zukei
			mlngAreaGroopNo = lngAreaUndoNo
		End If
		'換気回数表示フラグ処理
		If L_W.PlanNo < 50 Then
			If strName = "Undo" Or strName = "Delete" Then
				SetHanreiKigouDisp()
			End If
		End If
		
		' The defaults are code 0 and 100 percent. The first vent symbol whose lngValue8 differs
		' from 100 supplies both the code (from lngValue7) and the percentage; if every vent
		' symbol is at 100, the defaults stay.
		intIndex = 0
		gintSymbolVentSizeCode = 0
		gintSymbolVentSizePer = 100
		For	Each W_Zukei In mcolZukeis
			If W_Zukei.intType = FanPlanMainEnum.VentNone Or W_Zukei.intType = FanPlanMainEnum.VentDefault Or W_Zukei.intType = FanPlanMainEnum.VentInput Then
				If W_Zukei.lngValue8 <> gintSymbolVentSizePer Then
					gintSymbolVentSizeCode = CShort(W_Zukei.lngValue7)
					gintSymbolVentSizePer = CShort(W_Zukei.lngValue8)
					Exit For
				End If
			End If
		Next W_Zukei
		
		'換気量％表示
		intSelectFanCnt = 0
		' Each lstVentSize entry is compared by index and the match is selected in cboVentSize, so
		' both lists must share the same order. When nothing matches, the selection falls back to
		' index 2.
		For intIndex = 0 To cboVentSize.Items.Count - 1
			If lstVentSize.Items(intIndex) = gintSymbolVentSizePer Then
				cboVentSize.SelectedIndex = intIndex
				intSelectFanCnt = 1
				Exit For
			End If
		Next intIndex
		If intSelectFanCnt = 0 Then
			cboVentSize.SelectedIndex = 2 '100%
		End If
	End Sub

	'UPGRADE_WARNING: イベント Shape2.Paint の変更が検出されました。
	Private Sub Shape2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
	' Draws a 20 by 20 blue circle at the top-left of the sender.
	e.Graphics.DrawEllipse(Pens.Blue, 0, 0, 20, 20)
	End Sub
	
	Private Sub TabControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl.Click
		Dim iSelect As Integer = TabControl.SelectedIndex
		
		' A click on a tab beyond the loaded page count snaps back to the last page. For example,
		' with ZumenCnt 2, clicking index 2 resets the selection to index 1.
		If iSelect + 1 > L_W.ZumenCnt Then
			TabControl.SelectedIndex = L_W.ZumenCnt - 1
			Exit Sub
		End If
	End Sub
	
	Private Sub TabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
		Dim shtIndex As Short
		Dim intZumenID As Short
		
		shtIndex = TabControl.SelectedIndex
		
		' An index of -1 means no tab is selected, and nothing is done.
		If shtIndex = -1 Then
		Else
			intZumenID = L_W.ZumenID - 1
			If L_W.ZumenCnt = 0 Then
				Exit Sub
			End If
			' Correcting SelectedIndex here raises this handler again for the corrected tab.
			If shtIndex + 1 > L_W.ZumenCnt Then
				TabControl.SelectedIndex = L_W.ZumenCnt - 1
				
			Else
				' Work is done only when the chosen tab differs from the current page. If page-out
				' fails, the handler returns with ZumenID unchanged, even though the tab already
				' shows the new index.
				If L_W.ZumenID <> shtIndex + 1 Then
					
					If shtIndex <= L_W.ZumenCnt Then
						Cursor = System.Windows.Forms.Cursors.WaitCursor
						'ページアウト処理
						If Not ProcessPageOutEdit2 Then
							Cursor = System.Windows.Forms.Cursors.Default
							Exit Sub
						End If
						'換気回数表示状態
						intHanreiDispFlg(L_W.ZumenID - 1) = gintHanreiDisp
						L_W.ZumenID = shtIndex + 1
						intZumenID = L_W.ZumenID - 1
						
						'ページイン処理
						If Not ProcessPageInEdit2 Then
							Cursor = System.Windows.Forms.Cursors.Default
							Exit Sub
						End If
						
						
						DisplayPage()
						'拡大率設定
						'UPGRADE_WARNING: WindowState プロパティの新しい動作にはフォームの初期化が必要です。 ヘルプ 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="C8F33430-C140-403D-AE1F-D962AAAFD9B4"' をクリックしてください。
						If WindowState = System.Windows.Forms.FormWindowState.Maximized Then
							With leadMain(shtIndex)
								.Dock = System.Windows.Forms.DockStyle.Fill
							End With
						Else
							With leadMain(shtIndex)
								.Dock = System.Windows.Forms.DockStyle.Fill
							End With
						End If
						
						' For plans numbered 50 and above with gintHanreiBunri at 0, a display
						' state of 1 is forced to 0 and its option button is checked. The tab
						' caption is then taken from lstTagName_0 or lstTagName_1 at the same
						' index, according to the display state.
						If L_W.PlanNo < 50 Then
						Else
							'35%レベルの初期ページの場合は換気回数表示を現場員表示に固定
							If gintHanreiBunri = 0 Then
								If gintHanreiDisp = 1 Then
									gintHanreiDisp = 0
									optHanreiDisp(gintHanreiDisp).Checked = True
								End If
							End If
							Select Case gintHanreiDisp
								Case 0
									TabControl.TabPages(shtIndex).Text = lstTagName_0.Items(shtIndex)
								Case 1
									TabControl.TabPages(shtIndex).Text = lstTagName_1.Items(shtIndex)
							End Select
							
						End If
						leadMain(shtIndex).ForceRepaint()
						Cursor = System.Windows.Forms.Cursors.Default
					End If
				End If
				' intZumenID holds the new page's index after a switch and the old one otherwise,
				' so the current page is repainted in both cases.
				leadMain(intZumenID).ForceRepaint()
			End If
		End If
	End Sub
	
	Private Sub tlsMenuBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsMenuBtn53.Click, tlsMenuBtn52.Click, tlsMenuBtn51.Click, tlsMenuBtn8.Click, tlsMenuBtn7.Click, tlsMenuBtn6.Click, tlsMenuBtn5.Click, tlsMenuBtn4.Click, tlsMenuBtn3.Click, tlsMenuBtn2.Click, tlsMenuBtn1.Click
		Dim intPhase As Integer
		Dim strName As String
		
		'UPGRADE_WARNING: オブジェクト sender.name の既定のプロパティを解決できませんでした。 ヘルプ 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
		strName = sender.name
		Select Case strName
			' Each button maps to a phase number. tlsMenuBtn5 gives 7 for plans below 50 and 9
			' otherwise, which is the same phase as tlsMenuBtn51.
			Case "tlsMenuBtn1"    'レイアウト
				intPhase = 1
			Case "tlsMenuBtn2"    '建具補正
				intPhase = 3
			Case "tlsMenuBtn3"    '形式選択
				intPhase = 4
			Case "tlsMenuBtn4"    '計算内容設定
				intPhase = 6
			Case "tlsMenuBtn5"    '計算書出力
				If L_W.PlanNo < 50 Then
					intPhase = 7
				Else
					intPhase = 9
				End If
			Case "tlsMenuBtn51"   '計画図プレビュー
				intPhase = 9
			Case "tlsMenuBtn52"   '計画図印刷・Excel出力
				intPhase = 10
			Case "tlsMenuBtn53"   '参考図印刷
				intPhase = 11
			Case "tlsMenuBtn6"    '機器設定
				intPhase = 12
			Case "tlsMenuBtn7"    '居住者名簿入力
				intPhase = 13
			Case "tlsMenuBtn8"    '拡散図確認
				intPhase = 14
		End Select
		
		' Phase 5 counts as the same screen as phase 4, so jumping from 5 to 4 is refused with the
		' same message.
		If L_W.PhaseNo = intPhase Then
			MsgBox("同一画面です。", MsgBoxStyle.Exclamation, "画面JUMP")
			Exit Sub
		ElseIf L_W.PhaseNo = 5 And intPhase = 4 Then 
			MsgBox("同一画面です。", MsgBoxStyle.Exclamation, "画面JUMP")
			Exit Sub
		End If
		
		' A phase flag of 8 blocks the jump without any message.
		If gtblPhaseFlg(intPhase) = 8 Then
			Exit Sub
		End If
		
		'ページアウト処理
		If Not ProcessPageOutEdit2 Then
			Exit Sub
		End If
		
		
		' PhaseNo is set to the target before LinkExe runs. When LinkExe returns True, the form
		' closes.
		L_W.PhaseNo = intPhase
		
		'各Phaseの移行先処理を行う
		If LinkExe Then
			'他Phaseの処理を実行し、終了した場合
			Close()
			Exit Sub
		End If
		'他Phaseの処理実行中に本処理に戻った場合
		L_W.PhaseNo = 6
		' Otherwise PhaseNo is reset to 6, and OpenKenDB is called again with KanriNo and the work
		' folder.
		OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
	End Sub
	
	Private Sub cboDispBackground_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDispBackground.SelectedIndexChanged
		Dim intZumenID As Short
		intZumenID = L_W.ZumenID - 1
		' The wait cursor is replaced at once, so the only lasting effect is the repaint of the
		' current page.
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		Cursor = System.Windows.Forms.Cursors.Default
		leadMain(intZumenID).ForceRepaint()
	End Sub
	
	Private Sub DispBackgroundUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DispBackgroundUpDown.ValueChanged
		Dim intZumenID As Short
		' Any non-empty Tag string suppresses the repaint.
		If Me.Tag <> "" Then Exit Sub '初期設定中はスルー
		intZumenID = L_W.ZumenID - 1
		leadMain(intZumenID).ForceRepaint()
	End Sub
End Class
