' Runs one-time startup when the form is first activated: it checks that a management number was
' passed in, applies the menus, opens the property database, reads the plan group from tblPlan,
' fills the drawing list and layout, then selects and shows the current drawing. The Friend fields
' and read-only properties let code that uses the other screen's control names reach this form's
' grids and button instead. Selecting a room row builds the balloon label text and turns the paste
' buttons on or off.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	'*******************************************************
	' 機能：起動時の初期表示（Load が Tag="Initialize" にした時だけ一度）
	'       物件DBを開き、図面一覧・レイアウトを読み、客先用プラン図(L_W.ZumenID)を表示する
	'*******************************************************
	Private Sub frmMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		Dim Object0 As Object

		' Tag is cleared at once, so later activations skip this block; the row-change handler
		' also does nothing until Tag is empty.
		If Me.Tag = "Initialize" Then
			Me.Tag = ""
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

			'管理Ｎｏが未設定ならプログラムを終了する
			If L_W.KanriNo = "" Then
				MsgBox("このﾌﾟﾛｸﾞﾗﾑは直接実行できません。" & vbNewLine & "EFanPlan.EXEから起動して下さい。")
				End
			End If

			Object0 = Me
			MenuSet(Object0)

			OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
			'データベースが閉じていたら終了する。
			If Open_Check() = False Then
				If gcnDatabase.State = ConnectionState.Open Then
					gcnDatabase.Close()
				End If
				Me.Cursor = System.Windows.Forms.Cursors.Default
				Exit Sub
			End If

			gcmd.CommandText = "select * from tblPlan"
			gdbRD = gcmd.ExecuteReader
			' With no rows in tblPlan the group defaults to 1; otherwise only the first row's
			' PlanGroupNo is used, and DisplayPage later picks its master database by this value.
			If gdbRD.HasRows = False Then
				L_W.PlanGroupNo = 1
			Else
				gdbRD.Read()
				L_W.PlanGroupNo = CIntSafty(gdbRD.Item("PlanGroupNo").ToString)
			End If
			gdbRD.Close()

			'図面一覧
			Call SetFlexZumen()
			'レイアウトパターン取得
			Call GetLayout_DB()

			L_W.PhaseNo = 13
			' An out-of-range drawing number falls back to 1; for example, 0 or 5 with three
			' drawings gives drawing 1 and tab index 0.
			If L_W.ZumenID < 1 Or L_W.ZumenID > L_W.ZumenCnt Then L_W.ZumenID = 1
			TabControl.SelectedIndex = L_W.ZumenID - 1
			' If this check fails, the cursor is reset and the page is not displayed or repainted.
			If ProcessPageInEdit2() = False Then
				Me.Cursor = System.Windows.Forms.Cursors.Default
				Exit Sub
			End If
			DisplayPage()
			leadMain(L_W.ZumenID - 1).ForceRepaint()
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End If
	End Sub

	' 作図処理（008 の basZumen を取り込む）が使う 008 の画面の名前。この画面では同じ役目のコントロールを指す。
	' flexSymbolList / flexKikiList は 008 でも見えない作業用グリッド、chkBackground は固定領域の一時表示（未使用）。
	Friend flexSymbolList As New C1.Win.C1FlexGrid.C1FlexGrid
	Friend flexKikiList As New C1.Win.C1FlexGrid.C1FlexGrid
	Friend chkBackground As New System.Windows.Forms.CheckBox
	Friend mlngRoomID As Integer

	Friend ReadOnly Property flexRoomEdit1() As C1.Win.C1FlexGrid.C1FlexGrid
		Get
			Return flexRoomEdit2
		End Get
	End Property

	Friend ReadOnly Property flexDuctBuzaiEdit1() As C1.Win.C1FlexGrid.C1FlexGrid
		Get
			Return flexDuctBuzaiEdit2
		End Get
	End Property

	Friend ReadOnly Property cmdLabelPaste_0() As System.Windows.Forms.Button
		Get
			Return cmdLabelPaste_1
		End Get
	End Property

	'*******************************************************
	' 機能：部屋の選択　ラベル文字と、シンボル貼付け・吹出しラベルの対象の部屋・機器を決める（008 と同じ）
	'*******************************************************
	Private Sub flexRoomEdit2_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexRoomEdit2.RowColChange, flexRoomEdit2.Enter

		If Me.Tag <> "" Then Exit Sub
		' A grid with only one row, or a selection above row 1, clears the caption and disables
		' both paste buttons.
		If flexRoomEdit2.Rows.Count = 1 Or flexRoomEdit2.Row < 1 Then
			txtLabelBoxCaption.Text = ""
			cmdSymbolPaste.Enabled = False
			cmdLabelPaste_1.Enabled = False
			Exit Sub
		End If

		'部屋ID(22)・部屋ID枝番(23)・機器種類(11)から吹出しラベルの文字を作る
		txtLabelBoxCaption.Text = GetLabelBoxCaption(CIntSafty(flexRoomEdit2.Item(flexRoomEdit2.Row, 22)), CIntSafty(flexRoomEdit2.Item(flexRoomEdit2.Row, 23)), CIntSafty(flexRoomEdit2.Item(flexRoomEdit2.Row, 11)))
		cmdSymbolPaste.Enabled = True
		' Label paste also needs a non-blank caption, while symbol paste only needs a selected
		' row.
		cmdLabelPaste_1.Enabled = (Trim(txtLabelBoxCaption.Text) <> "")
	End Sub

	' 概要詳細ボタン (hidden from the start, frmMain.InitAndDisplayPage.vb): as its twin in 008, cmdPreviewEdit_Click (frmMain.LabelPaste.vb), it does nothing.
	Private Sub cmdPreviewEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPreviewEdit_1.Click
	End Sub

End Class
