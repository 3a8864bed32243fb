' Runs the one-time start-up of the main form on its first activation, and keeps the label caption
' and paste buttons in step with the selected row of flexRoomEdit1. Start-up opens the project
' database, reads the plan group, fills the drawing list and layouts, and then shows the chosen
' drawing in that order. Any failed step returns early with the default cursor restored.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	'部屋の計算行(tblRoomCalc)の挿入先と新しい部屋ID。ReadRoomData（006 と共通）が frmMain.flexRoom / mlngRoomID を使うが、
	'この画面は部屋一覧を持たないので空（見出し行だけ。行が見つからず計算行は挿入しない）
	Friend flexRoom As New C1.Win.C1FlexGrid.C1FlexGrid
	Friend mlngRoomID As Integer

	'*******************************************************
	' 機能：起動時の初期表示（Load が Tag="Initialize" にした時だけ一度）
	'       物件DBを開き、図面一覧・レイアウトを読み、図面(L_W.ZumenID)を表示する
	'*******************************************************
	Private Sub frmMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		Dim Object0 As Object

		If Me.Tag = "Initialize" Then
			' Tag is cleared first, so later activations skip start-up, including those that
			' follow a message box.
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
			' Only the first tblPlan row is read. An empty table gives plan group 1.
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

			L_W.PhaseNo = 12
			mintIntervalMinute = gIni.intAutoSaveInterval
			flexRoom.Rows.Count = 1
			' An out-of-range drawing number falls back to 1. For example, with 3 drawings, a
			' value of 0 or 4 becomes 1 and is shown on tab 0.
			If L_W.ZumenID < 1 Or L_W.ZumenID > L_W.ZumenCnt Then L_W.ZumenID = 1
			TabControl.SelectedIndex = L_W.ZumenID - 1
			' When the page cannot be loaded, it is neither displayed nor repainted.
			If ProcessPageInEdit1() = False Then
				Me.Cursor = System.Windows.Forms.Cursors.Default
				Exit Sub
			End If
			DisplayPage()
			leadMain(L_W.ZumenID - 1).ForceRepaint()
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End If
	End Sub

	'*******************************************************
	' 機能：部屋の選択　ラベル文字と、シンボル貼付け・吹出しラベルの対象の部屋・機器を決める
	'*******************************************************
	Private Sub flexRoomEdit1_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexRoomEdit1.RowColChange, flexRoomEdit1.Enter, flexRoomEdit1.Click

		' A non-empty Tag means start-up has not run yet, so grid events that fire before it are
		' ignored.
		If Me.Tag <> "" Or intRoomRowColChg = 1 Then Exit Sub
		' When there is only the header row or no data row is selected, the caption is cleared and
		' both paste buttons are disabled.
		If flexRoomEdit1.Rows.Count = 1 Or flexRoomEdit1.Row < 1 Then
			txtLabelBoxCaption.Text = ""
			cmdSymbolPaste.Enabled = False
			cmdLabelPaste_0.Enabled = False
			Exit Sub
		End If

		'部屋ID(22)・部屋ID枝番(23)・機器種類(11)から吹出しラベルの文字を作る
		txtLabelBoxCaption.Text = GetLabelBoxCaption(CIntSafty(flexRoomEdit1.Item(flexRoomEdit1.Row, 22)), CIntSafty(flexRoomEdit1.Item(flexRoomEdit1.Row, 23)), CIntSafty(flexRoomEdit1.Item(flexRoomEdit1.Row, 11)))
		cmdSymbolPaste.Enabled = True
		' Symbol paste needs only a data row. Label paste also needs a non-blank caption.
		cmdLabelPaste_0.Enabled = (Trim(txtLabelBoxCaption.Text) <> "")
	End Sub

End Class
