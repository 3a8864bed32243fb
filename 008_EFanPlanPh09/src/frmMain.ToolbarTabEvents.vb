' Event handlers of frmMain that react to the drawing toolbar, the drawing tabs, the screen-jump
' menu buttons, the mouse wheel, form resizing, saving, the auto-save timer, the legend display
' options and several combo and up-down controls. Most handlers work on the shared collection
' mcolZukeis and on the current page, which is L_W.ZumenID (1-based), whose viewer is
' leadMain(L_W.ZumenID - 1). A non-empty Me.Tag makes several handlers return at once, so control
' changes made while the form is being set up are ignored. Handlers that change drawing state
' finish by calling ForceRepaint on the affected viewer so the change shows.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Shared click handler for every drawing toolbar item: it clears the symbol ID, hands the item
    ''' to ZukeiMenuSelect, and on Undo recomputes the group counters from the figures left after
    ''' the undo. It then reads the vent size back from the fan figures and selects it in
    ''' cboVentSize.
    ''' </summary>
    Private Sub tlbMain_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AlignSource.Click, AlignAll.Click, SelectNow.Click, Zoom.Click, SelectNext.Click, Copy.Click, Paste.Click, Delete.Click, RotateL.Click, RotateR.Click, TextEdit.Click, SymbolFan.Click, SymbolFan2.Click, SymbolFan4.Click, SymbolFan5.Click, SymbolFan6.Click, SymbolFan7.Click, SymbolFan8.Click, Ventilation0.Click, Ventilation1.Click, Ventilation2.Click, Box.Click, Box2.Click, Box3.Click, Line.Click, FatLine.Click, Arrow.Click, Bezier.Click, EditText.Click, Undo.Click, Bezier3.Click, Ventilation0U.Click, Ventilation0R.Click, Ventilation0D.Click, Ventilation1D.Click, Ventilation2D.Click, FatLine2.Click, Bezier2.Click, RotateL45.Click, RotateR45.Click, AreaBox.Click
		Dim Button As System.Windows.Forms.ToolStripItem = CType(eventSender, System.Windows.Forms.ToolStripItem)
		
		'シンボル記号ＩＤをクリア
		MintKikiSymbol = 0
		
		' Runs for every button, Undo included, so the Undo recount below sees the collection as
		' ZukeiMenuSelect leaves it.
		Call ZukeiMenuSelect(Button)
		
		' With Option Strict Off, .name is resolved at run time and compared with the control
		' name.
		If eventSender.name = "Undo" Then
			'undo実行
			
			'ｸﾞﾙｰﾌﾟNo をリセット
			Dim objZukei As Zukei
			Dim intMaxGroopNo3 As Integer
			Dim NowGroopNo As Integer
			
			intMaxGroopNo3 = 0
			NowGroopNo = 0
			
			' Group numbers are kept in lngValue8 times 100 on type 46 figures; CInt rounds the
			' quotient half to even, so 250 gives 2 and 350 gives 4. With no type 46 figures the
			' counter drops back to 0.
			For	Each objZukei In mcolZukeis 
				Select Case objZukei.intType
					Case 46
						NowGroopNo = CInt(objZukei.lngValue8 / 100)
						If intMaxGroopNo3 < NowGroopNo Then
							intMaxGroopNo3 = NowGroopNo
						End If
				End Select
				
			Next objZukei
			mlngGroopNo3 = intMaxGroopNo3
			
			Dim intMaxAreaGroopNo As Integer
			intMaxAreaGroopNo = 0
			
			' Same recount for type 53 figures, giving mlngAreaGroopNo.
			For	Each objZukei In mcolZukeis 
				
				Select Case objZukei.intType
					Case 53
						NowGroopNo = CInt(objZukei.lngValue8 / 100)
						If intMaxAreaGroopNo < NowGroopNo Then
							intMaxAreaGroopNo = NowGroopNo
						End If
				End Select
				
			Next objZukei
			mlngAreaGroopNo = intMaxAreaGroopNo
			
		End If
		
		' The legend visibility is refreshed only for plans numbered below 50, and only after Undo
		' or Delete, since those can remove figures.
		If L_W.PlanNo < 50 Then
			If eventSender.name = "Undo" Or eventSender.name = "Delete" Then
				'表示/非表示を修正
				SetHanreiKigouDisp()
			End If
		End If
		
		'シンボルファンの時、風量コードがあるか検索
		Dim intVentSizeCount As Short
		Dim intFindFlg As Short
		intVentSizeCount = 0
		gintSymbolVentSizeCode = 0
		gintSymbolVentSizePer = 100 '初期値は100%
		
		Dim objSubZukei As Zukei
		
		' Takes the first figure of type &HE, &HF or &H10 whose percentage is not 100 and copies
		' its code and percentage. If all such figures are at 100, or there are none, the values
		' stay at 0 and 100; for fans at 100, 70 and 40 the result is 70.
		For	Each objSubZukei In mcolZukeis
			
			Select Case objSubZukei.intType
				Case &HE, &HF, &H10
					If objSubZukei.lngValue8 <> gintSymbolVentSizePer Then
						gintSymbolVentSizeCode = objSubZukei.lngValue7
						gintSymbolVentSizePer = objSubZukei.lngValue8
						Exit For
					End If
			End Select
			
		Next objSubZukei
		
		'コンボボックスに設定
		intFindFlg = 0
		' The percentage is looked up in lstVentSize and the same position is selected in
		' cboVentSize, so entry i of each list must stand for the same size. Changing the
		' selection raises cboVentSize_SelectedIndexChanged, which writes the percentage back to
		' the fan figures.
		For intVentSizeCount = 0 To cboVentSize.Items.Count - 1
			If lstVentSize.Items(intVentSizeCount) = gintSymbolVentSizePer Then
				cboVentSize.SelectedIndex = intVentSizeCount
				intFindFlg = 1
				Exit For
			End If
		Next 
		
		If intFindFlg = 0 Then
			'デフォルトの１００%を設定
			cboVentSize.SelectedIndex = 2
		End If
		
		
	End Sub
	
	''' <summary>
	''' Tabs can outnumber the drawings in use. A click on a tab past L_W.ZumenCnt moves the
	''' selection to the last drawing; with ZumenCnt 2, clicking index 2 gives 3 &gt; 2, so index 1
	''' is selected.
	''' </summary>
	Private Sub TabControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl.Click
		
		Dim lngIndex As Integer
		lngIndex = TabControl.SelectedIndex
		
		If lngIndex + 1 > L_W.ZumenCnt Then
			TabControl.SelectedIndex = L_W.ZumenCnt - 1
		End If
		
	End Sub
	
	''' <summary>
	''' Switches the edited drawing. The old page is closed with ProcessPageOutEdit1, its legend
	''' flag is saved, ZumenID is advanced, and the new page is opened with ProcessPageInEdit1 and
	''' shown. Then the tab caption is updated and the page repainted.
	''' </summary>
	Private Sub TabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
		
		Dim lngPaneIndex As Short 'タブコントロールと連動して使用するサブスクリプト
		Dim lngOldPaneIndex As Short '前回のページ指標
		
		lngPaneIndex = TabControl.SelectedIndex
		
		' SelectedIndex is -1 when no tab is selected.
		If lngPaneIndex = - 1 Then
			Exit Sub
		End If
		' This starts as the current page. After a successful switch it is overwritten with the
		' new page, so the closing repaint targets whichever page ends up shown.
		lngOldPaneIndex = L_W.ZumenID - 1
		
		'２ページ目が無い場合
		If L_W.ZumenCnt = 0 Then
			Exit Sub
		End If
		
		'１ページ目や２ページ目しかない場合だが１ページ目以外を選択している場合
		If lngPaneIndex + 1 > L_W.ZumenCnt Then
			' Assigning SelectedIndex raises this event again, this time with an index in range.
			TabControl.SelectedIndex = L_W.ZumenCnt - 1
			Exit Sub
		End If

        'TabControl.SelectedIndexを操作している場合
        'また選択前のタブと同じものを選択した場合
        'タブが減り選択したタブをインデックスが超えている場合
        If L_W.ZumenID = lngPaneIndex + 1 Then
        Else
            ' Reaching here already means lngPaneIndex < ZumenCnt because of the clamp above.
            If lngPaneIndex <= L_W.ZumenCnt Then

                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' If leaving the current page fails, the selection is put back. The re-raised
                ' event then finds ZumenID equal to the selected tab and only repaints.
                If ProcessPageOutEdit1() = False Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    lngPaneIndex = L_W.ZumenID - 1
                    TabControl.SelectedIndex = lngPaneIndex
                    leadMain(lngPaneIndex).ForceRepaint()
                    Exit Sub
                Else
                    ' The legend display mode is stored per page, indexed by the page being left,
                    ' before ZumenID moves.
                    intHanreiDispFlg(L_W.ZumenID - 1) = gintHanreiDisp
                End If
                ' ZumenID changes between the out and in calls, so the out step runs while it
                ' still holds the old page and the in step runs once it holds the new one.
                L_W.ZumenID = lngPaneIndex + 1 '### 060710 順番を入れ替え
                lngOldPaneIndex = L_W.ZumenID - 1

                ' On failure ZumenID already names the new page; only the cursor is restored.
                If ProcessPageInEdit1() = False Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If

                DisplayPage()

                '図面が変わる場合にも表示する必要がある。
                If WindowState = FormWindowState.Maximized Then
                    leadMain(lngPaneIndex).Dock = DockStyle.Fill
                Else
                    leadMain(lngPaneIndex).Dock = DockStyle.Fill
                End If


                '申請用なら何もしない
                If L_W.PlanNo < 50 Then

                Else

                    '項目非表示の場合に合図名編集のタブも非表示にする
                    If (gintHanreiBunri = 0) Then
                        ' When gintHanreiBunri is 0, mode 1 is not kept on the new page. Checking
                        ' option 0 raises optHanreiDisp_0_CheckedChanged, which re-enables the
                        ' tools and recaptions the tab.
                        If gintHanreiDisp = 1 Then
                            gintHanreiDisp = 0
                            optHanreiDisp(gintHanreiDisp).Checked = True
                        End If
                    End If

                    ' The caption comes from lstTagName_0 or lstTagName_1 at the page's index, so
                    ' each list needs one entry per tab.
                    Select Case gintHanreiDisp

                        Case 0
                            TabControl.TabPages(lngPaneIndex).Text = lstTagName_0.Items(lngPaneIndex)
                        Case 1
                            TabControl.TabPages(lngPaneIndex).Text = lstTagName_1.Items(lngPaneIndex)
                    End Select
                End If

                leadMain(lngPaneIndex).ForceRepaint()

                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If
        End If

        leadMain(lngOldPaneIndex).ForceRepaint()
		
	End Sub
	
    ''' <summary>
    ''' Jumps to another screen. The button is mapped to a phase number, and the jump is refused if
    ''' it targets the current screen; phase 5 counts as the same screen as 4. The current page is
    ''' saved out, and phase 14 may turn into 13 or be recorded in tblPhase. LinkExe is then started
    ''' and the form closes.
    ''' </summary>
    Private Sub tlsMenuBtn1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsMenuBtn1.Click, tlsMenuBtn2.Click, tlsMenuBtn3.Click, tlsMenuBtn4.Click, tlsMenuBtn5.Click, tlsMenuBtn6.Click, tlsMenuBtn7.Click, tlsMenuBtn8.Click, tlsMenuBtn51.Click, tlsMenuBtn52.Click, tlsMenuBtn53.Click

        Dim intRet As Integer
        Select Case sender.name
            Case "tlsMenuBtn1"
                intRet = 1
            Case "tlsMenuBtn2"
                intRet = 3
            Case "tlsMenuBtn3"
                intRet = 4
            Case "tlsMenuBtn4"
                intRet = 6
            Case "tlsMenuBtn5"
                ' The same button leads to phase 7 for plans below 50 and to 9 otherwise.
                If L_W.PlanNo < 50 Then
                    intRet = 7
                Else
                    intRet = 9 '比較表示は新規作成
                End If
            Case "tlsMenuBtn51"
                intRet = 9
            Case "tlsMenuBtn52"
                intRet = 10
            Case "tlsMenuBtn53"
                intRet = 11
            Case "tlsMenuBtn6"
                intRet = 12
            Case "tlsMenuBtn7"
                intRet = 13
            Case "tlsMenuBtn8"
                intRet = 14
        End Select

        If L_W.PhaseNo = intRet Then
            MsgBox("同一画面です。", MsgBoxStyle.Exclamation, "画面JUMP")
            Exit Sub
        ElseIf L_W.PhaseNo = 5 And intRet = 4 Then
            MsgBox("同一画面です。", MsgBoxStyle.Exclamation, "画面JUMP")
            Exit Sub
        End If
        ' gtblPhaseFlg is indexed by the target phase, and a value of 8 ends the jump without a
        ' message.
        If gtblPhaseFlg(intRet) = 8 Then
            Exit Sub '廃止メニュー
        End If
        ' Both out steps must succeed. If either fails, L_W.PhaseNo is left unchanged and the form
        ' stays open.
        If ProcessPageOutEdit1() = False Then Exit Sub
        If ProcessPageOutPh09() = False Then Exit Sub

        ' mcintPhaseEdit2 from the first tblPhase row decides. A value of 1 goes to 14 without
        ' asking, and 9 goes to 14 and stores 9. Otherwise the user is asked: No stores 9 and goes
        ' to 14, while Yes goes to 13 and stores nothing.
        If intRet = 14 Then
            Dim intSelect_INI As Short = 0
            Dim strMsg As String = ""
            Dim intSelect As Short = 0
            gcmd.CommandText = "select * from tblPhase"
            gdbRD = gcmd.ExecuteReader
            ' An empty table leaves intSelect_INI at 0, so the question is asked.
            If gdbRD.HasRows = False Then
            Else
                gdbRD.Read()
                intSelect_INI = CIntSafty(gdbRD.Item("mcintPhaseEdit2").ToString)
            End If
            ' The reader is closed before gcmd is reused for the UPDATE below.
            gdbRD.Close()

            If intSelect_INI = 1 Then
                intSelect = 1
            Else
                strMsg = "客先用プラン図を作成しますか？"
                If intSelect_INI = 9 Then
                    intSelect = 9
                Else
                    If MsgBox(strMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Application.Info.Title) = MsgBoxResult.No Then
                        intSelect = 9
                    Else
                        intSelect = 0
                    End If
                End If
            End If

            If intSelect = 9 Then
                ' The UPDATE has no WHERE clause, so every tblPhase row gets 9 and the question is
                ' not asked on later jumps.
                gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit2 = " & intSelect
                Call gcmd.ExecuteNonQuery()
            ElseIf intSelect = 0 Then
                intRet = 13
            Else
            End If

        End If
        L_W.PhaseNo = intRet

        ' If LinkExe returns False, the form stays open with phase 6 and the project database is
        ' reopened from L_W.KanriNo and the work folder.
        If LinkExe() = True Then
            Me.Close()
        Else
            L_W.PhaseNo = 6
            Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
        End If

    End Sub
	
	''' <summary>
	''' Changing the background choice only repaints the current page.
	''' </summary>
	Private Sub cboDispBackground_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDispBackground.SelectedIndexChanged
		
		Dim lngIndex As Short
		
		lngIndex = L_W.ZumenID - 1
		
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Cursor = System.Windows.Forms.Cursors.Default
		
		leadMain(lngIndex).ForceRepaint()
	End Sub
	
    Private Sub DispBackgroundUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DispBackgroundUpDown.ValueChanged
		
		'初期設定中はスルー
		If Me.Tag <> "" Then Exit Sub
		
        ' Any error from the repaint is ignored.
        On Error Resume Next

        Dim lngIndex As Short
        lngIndex = L_W.ZumenID - 1
        leadMain(lngIndex).ForceRepaint()

        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Zooms the current viewer by a factor of 1.2 per wheel event, keeping the image point under
    ''' the cursor in place. Only the sign of Delta matters. The viewer must have a size and hold
    ''' focus.
    ''' </summary>
    Private Sub frmMain_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel

        Dim idx As Short
        Dim WZ1 As AxTalsaZa.AxLEAD

        idx = TabControl.SelectedIndex
        WZ1 = leadMain(idx)

        If (WZ1.DstWidth <= 0 Or WZ1.DstHeight <= 0) Then Exit Sub
        If Not (WZ1.Focused) Then Exit Sub

        Dim dlt As Integer
        Dim xyStatus As Integer 'ズームアップしたときの座標
        Dim abcX As Integer   'マウスカーソルのx座標
        Dim abcY As Integer   'マウスカーソルのy座標
        Dim abcXstatus As Integer 'ズームアップ前のマウスカーソルのx座標
        Dim abcYstatus As Integer 'ズームアップ前のマウスカーソルのy座標
        Dim xStatus As Integer  'センタリングのための座標計算（ｘ軸）
        Dim yStatus As Integer  'センタリングのための座標計算（ｙ軸）

        Dim SzX, SzY As Integer
        dlt = e.Delta
        xyStatus = 0
        abcXstatus = 0
        abcYstatus = 0


        abcX = e.X
        abcY = e.Y

        'ピクセル座標をバイト座標に変換する。
        abcXstatus = c2bX(abcX)
        abcYstatus = c2bY(abcY)

        If dlt < 0 Then
            xyStatus = -1
        Else
            xyStatus = 1
        End If


        If xyStatus = 1 Then
            ' The would-be size is checked before anything changes; a DstWidth of 9000 would
            ' become 10800 > 10000, so the viewer beeps and keeps its size.
            If WZ1.DstWidth * 1.2 > 10000 Or WZ1.DstHeight * 1.2 > 10000 Then
                Beep()
                Exit Sub
            End If
        Else
            ' The lower bound works the same way: 110 / 1.2 ≈ 91.7 < 100 is refused.
            If WZ1.DstWidth / 1.2 < 100 Or WZ1.DstHeight / 1.2 < 100 Then
                Beep()
                Exit Sub
            End If
        End If

        If xyStatus = 1 Then
            ' Assigning to Integer rounds the scaled size.
            SzX = WZ1.DstWidth * 1.2
            SzY = WZ1.DstHeight * 1.2
        Else
            SzX = WZ1.DstWidth / 1.2
            SzY = WZ1.DstHeight / 1.2
        End If

        ' This offset keeps the cursor point fixed. With SrcWidth 2000, SzX 1200, abcX 300 and a
        ' c2bX result of 600, xStatus = 600 * 1200 / 2000 - 300 = 60, so x = -60 and that point is
        ' drawn at 360 - 60 = 300. A negative offset becomes 0, so the image never moves right of
        ' the left edge or below the top edge.
        xStatus = abcXstatus * SzX / WZ1.SrcWidth - abcX
        yStatus = abcYstatus * SzY / WZ1.SrcHeight - abcY

        Dim x As Integer
        Dim y As Integer
        If xStatus > 0 Then
            x = 0 - xStatus
        Else
            x = 0
        End If
        If yStatus > 0 Then
            y = 0 - yStatus
        Else
            y = 0
        End If


        WZ1.SetDstRect(x, y, SzX, SzY)
        WZ1.SetDstClipRect(x, y, SzX, SzY)

        WZ1.PaintSizeMode = 4
        ' The zoom factor is a percentage of the source width; SzX 1200 over SrcWidth 2000 gives
        ' 60.
        WZ1.PaintZoomFactor = (SzX / WZ1.SrcWidth) * 100


        WZ1.ForceRepaint()
        WZ1.Focus()
    End Sub

	''' <summary>
	''' Stretches TabControl over the width left of Panel1. If the current viewer holds a bitmap,
	''' the form is hidden while the viewer is docked and the three buttons are moved 42 pixels
	''' above the bottom of Panel1, then shown again. The window state is saved in gintWindowState,
	''' and errors are ignored throughout.
	''' </summary>
	Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		
		Dim intIndex As Short
		
		TabControl.Width = Me.Width - Panel1.Width
		
		intIndex = L_W.ZumenID - 1
		
		On Error Resume Next
		If leadMain(intIndex).Bitmap = 0 Then
		Else
			'このフォームからコントロールが見えなくなる
			Me.Hide()
			
			
			If WindowState = FormWindowState.Maximized Then
				leadMain(intIndex).Dock = DockStyle.Fill
				cmdExit.Location = New System.Drawing.Point(cmdExit.Location.X, Panel1.Size.Height - 42)
				cmdNext.Location = New System.Drawing.Point(cmdNext.Location.X, Panel1.Size.Height - 42)
				cmdSave.Location = New System.Drawing.Point(cmdSave.Location.X, Panel1.Size.Height - 42)

			ElseIf WindowState = FormWindowState.Normal Then
				leadMain(intIndex).Dock = DockStyle.Fill
				cmdExit.Location = New System.Drawing.Point(cmdExit.Location.X, Panel1.Size.Height - 42)
				cmdNext.Location = New System.Drawing.Point(cmdNext.Location.X, Panel1.Size.Height - 42)
				cmdSave.Location = New System.Drawing.Point(cmdSave.Location.X, Panel1.Size.Height - 42)
			End If


			Call Me.Show()
		End If
		gintWindowState = Me.WindowState
		On Error GoTo 0
		
	End Sub
	
	''' <summary>
	''' Opens the comment dialog after ZoomAlign on the second toolbar item. Unless it is cancelled,
	''' ChangeMode(2) is called to clear the selection; either way the default frmComment instance
	''' is disposed and the page repainted.
	''' </summary>
	Private Sub cmdComment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComment.Click
		
		Dim lngIndex As Short
		Dim blnRtn As Boolean
		
		
		lngIndex = L_W.ZumenID - 1
		
		ZoomAlign(tlbMain.Items(1))
		blnRtn = (frmComment.ShowDialog <> System.Windows.Forms.DialogResult.Cancel)
		
		If blnRtn = False Then
			frmComment.Dispose()
			leadMain(lngIndex).ForceRepaint()
		Else
			frmComment.Dispose()
			'選択を解除する
			Dim intMode As Short
			intMode = 2
			Call ChangeMode(intMode)
			
			leadMain(lngIndex).ForceRepaint()
		End If
	End Sub
	
    ''' <summary>
    ''' Fills the label caption from column 3 of the selected duct parts row. Symbol paste is always
    ''' disabled here, and label paste is enabled only when the caption is not blank. Nothing
    ''' happens while intDuctRowColChg is 1 or when the grid has only its header row.
    ''' </summary>
    Private Sub flexDuctBuzaiEdit1_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexDuctBuzaiEdit1.RowColChange

        If intDuctRowColChg = 1 Then Exit Sub

        If flexDuctBuzaiEdit1.Rows.Count = 1 Then Exit Sub

        If Trim(CStr(flexDuctBuzaiEdit1.Item(flexDuctBuzaiEdit1.Row, 3))) = "" Then
            txtLabelBoxCaption.Text = ""
        Else
            txtLabelBoxCaption.Text = GetLabelBoxCaptionForDuctBuzai(flexDuctBuzaiEdit1.Item(flexDuctBuzaiEdit1.Row, 3))
        End If
        cmdSymbolPaste.Enabled = False

        If Trim(txtLabelBoxCaption.Text) = "" Then
            cmdLabelPaste_0.Enabled = False
        Else
            cmdLabelPaste_0.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Stores the figures with UpdateZukeiData(1) before the save dialog; on failure the user may
    ''' go on, and the default button is No. A result of 2 (DialogResult.Cancel) skips the title
    ''' update. Otherwise the title is rebuilt only when the dialog changed L_W.KanriNo.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim mmsg As String
        Dim intRet As Short
        Dim mBln_ret As Boolean
        Dim intIndex As Short
        Dim pv_strKanriNo As String

        mBln_ret = UpdateZukeiData(1)
        If mBln_ret = False Then '### 060830
            mmsg = "申請用プラン図編集画面のデータが正常に保存できません。" & vbCrLf & "　「保存」処理を継続しますか？"
            If MsgBox(mmsg, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "保存") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If


        pv_strKanriNo = Trim(L_W.KanriNo)
        intRet = frmSave.ShowDialog


        If intRet <> 2 Then
            If pv_strKanriNo <> Trim(L_W.KanriNo) Then
                'キャプション変更
                Me.Text = "V-upⅢ いい換気プラン" & " - 申請用プラン図編集"

                '管理Noを取得
                Me.Text = Me.Text & " - (" & L_W.KanriNo & ")"

                If Trim(L_W.Kenmei) <> "" Then
                    Me.Text = Me.Text & " - " & L_W.Kenmei
                End If
                
            End If
        End If
        frmSave.Dispose()
        intIndex = L_W.ZumenID - 1
        leadMain(intIndex).ForceRepaint()

    End Sub
	
	''' <summary>
	''' A value that CIntSafty turns into 0 is reset to 100, making the symbol ratio 1.0.
	''' </summary>
	Private Sub KigouRatioUpDown_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KigouRatioUpDown.LostFocus
		
		Dim intIndex As Short
		'数値以外が入力されたとき、前に戻す
        Dim intRet As Short = 0
        Dim int_chk As String
        int_chk = KigouRatioUpDown.Value
        intRet = CIntSafty(int_chk)

		If intRet = 0 Then
            KigouRatioUpDown.Value = 100
            gsngKigouRatio = KigouRatioUpDown.Value / 100
            intIndex = L_W.ZumenID - 1
            leadMain(intIndex).ForceRepaint()
        End If
    End Sub
	
	''' <summary>
	''' Sets the symbol scale from the percentage, e.g. 150 becomes 1.5. Changes during setup
	''' (non-empty Me.Tag) or before mintFormStart is set are ignored.
	''' </summary>
	Private Sub KigouRatioUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KigouRatioUpDown.ValueChanged
		
		Dim intIndex As Short
		
		If Me.Tag <> "" Then Exit Sub
		
		If mintFormStart = 0 Then
			Exit Sub
		End If
		
		gsngKigouRatio = KigouRatioUpDown.Value / 100
		
		intIndex = L_W.ZumenID - 1
		leadMain(intIndex).ForceRepaint()
	End Sub
	
	''' <summary>
	''' After the area color dialog, every figure is deselected; the Collection is 1-based, so the
	''' loop runs from 1 to Count.
	''' </summary>
	Private Sub MenuAreaBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuAreaBox.Click
        frmPopAreaColor.ShowDialog()

		frmPopAreaColor.Dispose()
		
		Dim lngIndex As Short
		Dim objZukei As Zukei
		Dim intIndex As Short
		Dim intZumenCnt As Short
		
		intZumenCnt = mcolZukeis.Count
		
		For lngIndex = 1 To intZumenCnt
			
			objZukei = mcolZukeis.Item(lngIndex)
			
			If objZukei.blnSelect = True Then
				objZukei.blnSelect = False
			End If
			
			objZukei = Nothing
			
		Next 
		
		intIndex = L_W.ZumenID - 1
		leadMain(intIndex).ForceRepaint()
	End Sub
	
    ''' <summary>
    ''' Applies the chosen vent percentage to every fan figure (types &amp;HE, &amp;HF, &amp;H10) on
    ''' the current page. The old value is kept so that an undo snapshot is taken only when the
    ''' percentage changes.
    ''' </summary>
    Private Sub cboVentSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVentSize.SelectedIndexChanged
		
		Dim objZukei As Zukei
		Dim lngIndex As Short
		Dim intIndex As Short
		Dim intBackupSymbolVentSizePer As Short
		
		lngIndex = 0
		intBackupSymbolVentSizePer = gintSymbolVentSizePer
		
		If Me.Tag <> "" Then Exit Sub
		
		gintSymbolVentSizePer = lstVentSize.Items(cboVentSize.SelectedIndex)
		
		' 40% maps to code 2 and 70% to code 1; any other percentage, 100 included, maps to 0.
		Select Case gintSymbolVentSizePer
			Case 40
				gintSymbolVentSizeCode = 2
			Case 70
				gintSymbolVentSizeCode = 1
			Case Else
				gintSymbolVentSizeCode = 0
		End Select
		
		'この現在図版のすべてシンボルファンに設定する
		If gintSymbolVentSizePer <> intBackupSymbolVentSizePer Then
			Call UndoFileSet()
		End If
		
		For lngIndex = 1 To mcolZukeis.Count
			
			objZukei = mcolZukeis.Item(lngIndex)
			
			Select Case objZukei.intType
				Case &HE, &HF, &H10
					objZukei.lngValue7 = gintSymbolVentSizeCode
					objZukei.lngValue8 = gintSymbolVentSizePer
			End Select
			
		Next 
		
		intIndex = L_W.ZumenID - 1
		leadMain(intIndex).ForceRepaint()
		
	End Sub
	
	''' <summary>
	''' Shows the seconds left until the next recovery save and saves once the interval has passed.
	''' With a 10 minute interval and 7.5 minutes elapsed, (10 - 7.5) * 60 = 150 seconds are shown;
	''' a negative remainder shows the full interval instead.
	''' </summary>
	Private Sub AutoSaveTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoSaveTimer.Tick
		
		Dim lngAfterMin As Double
		Dim lngNextSec As Integer
		
		lngAfterMin = (Now - mLastRunTime).TotalMinutes
		lngNextSec = (mintIntervalMinute - lngAfterMin) * 60
		If lngNextSec < 0 Then
			lngNextSec = mintIntervalMinute * 60
		End If
		
		stbMain.Items(1).Text = "（回復用データ保存まで 残り " & lngNextSec & " 秒）"
		
		'指定された時間が経過している場合
		If lngAfterMin >= mintIntervalMinute Then
			mLastRunTime = Now
			UpdateZukeiData(1)
			UpdateLayoutData() '(マクロ実行中のプラン図の回復用)
		End If
		
	End Sub
	
	Private Sub cboDuctColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDuctColor.SelectedIndexChanged
		Dim intIndex As Short
		
		If Me.Tag <> "" Then Exit Sub
		' The mode is 1-based: the first combo entry gives 1.
		gintDuctColorMode = cboDuctColor.SelectedIndex + 1
		intIndex = L_W.ZumenID - 1
		
		leadMain(intIndex).ForceRepaint()
	End Sub
	
	Private Sub cmdAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdjust.Click
		
		Comment_Adjust()
		
	End Sub
	
    ''' <summary>
    ''' Switches the legend display mode for both option buttons. The mode from the sender name is
    ''' replaced by whichever option is checked. Mode 0 enables the drawing tools; mode 1 disables
    ''' them, removes type 44 figures and deselects the rest. The range mode is then reset.
    ''' </summary>
    Private Sub optHanreiDisp_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHanreiDisp_1.CheckedChanged, optHanreiDisp_0.CheckedChanged

        Dim lngTemp As Short
        Dim intIndex As Short = L_W.ZumenID - 1
        Dim objZukei As Zukei

        If sender.name = "optHanreiDisp_0" Then
            lngTemp = 0
        Else
            lngTemp = 1
        End If

        'バイナリーエディット画面での時イベント抜ける
        If Me.Tag <> "" Then Exit Sub

        If optHanreiDisp(0).Checked = True Then
            lngTemp = 0
        ElseIf optHanreiDisp(1).Checked = True Then
            lngTemp = 1
        End If

        Select Case lngTemp

            Case 0

                gintHanreiDisp = 0
                TabControl.TabPages(intIndex).Text = lstTagName_0.Items(intIndex)


                'デフォルトに戻り有効にする
                tlbMain.Items("Ventilation0").Enabled = True
                tlbMain.Items("Ventilation0U").Enabled = True
                tlbMain.Items("Ventilation0R").Enabled = True
                tlbMain.Items("Ventilation0D").Enabled = True
                tlbMain.Items("Ventilation1").Enabled = True
                tlbMain.Items("Ventilation1D").Enabled = True
                tlbMain.Items("Ventilation2").Enabled = True
                tlbMain.Items("Ventilation2D").Enabled = True
                tlbMain.Items("Box3").Enabled = True
                tlbMain.Items("Bezier3").Enabled = True
                tlbMain.Items("Line").Enabled = True
                tlbMain.Items("Arrow").Enabled = True
                tlbMain.Items("FatLine").Enabled = True
                tlbMain.Items("FatLine2").Enabled = True
                tlbMain.Items("Bezier").Enabled = True
                tlbMain.Items("Bezier2").Enabled = True
                tlbMain.Items("EditText").Enabled = True
                tlbMain.Items("AreaBox").Enabled = True
                cmdComment.Enabled = True
                cmdAdjust.Enabled = True
                cmdLabelPaste_0.Enabled = True '###2
                cmdFileOpen_0.Enabled = True

            Case 1

                gintHanreiDisp = 1
                TabControl.TabPages(intIndex).Text = lstTagName_1.Items(intIndex)

                '図形・文字・マークをロック
                'シンボルＦａｎ・換気ユニットをロック
                tlbMain.Items("Ventilation0").Enabled = False
                tlbMain.Items("Ventilation0U").Enabled = False
                tlbMain.Items("Ventilation0R").Enabled = False
                tlbMain.Items("Ventilation0D").Enabled = False
                tlbMain.Items("Ventilation1").Enabled = False
                tlbMain.Items("Ventilation1D").Enabled = False
                tlbMain.Items("Ventilation2").Enabled = False
                tlbMain.Items("Ventilation2D").Enabled = False
                tlbMain.Items("Box3").Enabled = False
                tlbMain.Items("Bezier3").Enabled = False
                tlbMain.Items("Line").Enabled = False
                tlbMain.Items("Arrow").Enabled = False
                tlbMain.Items("FatLine").Enabled = False
                tlbMain.Items("FatLine2").Enabled = False
                tlbMain.Items("Bezier").Enabled = False
                tlbMain.Items("Bezier2").Enabled = False
                tlbMain.Items("EditText").Enabled = False
                tlbMain.Items("AreaBox").Enabled = False
                cmdComment.Enabled = False
                cmdAdjust.Enabled = False
                cmdLabelPaste_0.Enabled = False '###2
                cmdFileOpen_0.Enabled = False


        End Select

        On Error Resume Next

        Dim j As Short
        ' The loop runs backwards so that Remove(j) shifts only items already visited and none are
        ' skipped.
        For j = mcolZukeis.Count To 1 Step -1
            objZukei = mcolZukeis.Item(j)
            If (gintHanreiDisp = 1) Then
                If objZukei.intType = 44 Then
                    mcolZukeis.Remove(j)
                    objZukei = Nothing
                Else
                    If (objZukei.blnSelect = True) Then
                            objZukei.blnSelect = False
                    End If
                End If
            End If
            objZukei = Nothing
        Next
        On Error GoTo 0
        mcintRangeMode = 0

        leadMain(intIndex).ForceRepaint()
    End Sub
	
	''' <summary>
	''' Thin wrappers that pass the menu clicks to the vent copy, paste and release routines.
	''' </summary>
	Private Sub MenuVentCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuVentCopy.Click
		Call Vent_Copy
		
	End Sub
	
	Private Sub MenuPaste_Kaizyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuPaste_Kaizyo.Click
		Call Vent_Kaizyo
	End Sub
	
	Private Sub MenuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuPaste.Click
		Call Vent_Paste
	End Sub
	
	Private Sub stbMainCmdKaizyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stbMainCmdKaizyo.Click
		' PerformClick runs the same handler as the menu item, so both routes behave the same.
		MenuPaste_Kaizyo.PerformClick()
	End Sub
End Class
