' Sets up the multi-grille duct pressure-loss form the first time it is activated after loading,
' and moves focus between its numbered input boxes on arrow and Enter keys. Load marks the form's
' Tag as "Initialize", and Activated runs its setup only while that mark is present, then clears
' it so later activations return at once. Setup reads the bundled grille and duct type for the
' main part number from the master tables, adapts buttons and second-grille controls to device
' type and grille count, fills the grille lists, and restores saved duct types into the three type
' combos. When a type is selected, the first input is read-only and mintRevSw is nonzero, it runs
' one calculation through cmdCalc_Click.
Option Strict Off
Option Explicit On

Partial Public Class frmHinPQDuctMulti
	Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
#End Region

#Region "ダクトプロパティの定義"
	
	'機器情報

	'品番
	'送風機品番

	'オプション

	'総圧損(Pa)
	'ダクト種類（避圧・送り・メイン）

	'同梱のグリル品番格納

    Private Sub frmHinPQDuctMulti_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

		Dim i As Short
		Dim intN As Integer
		Dim strSql As String

		Dim ii As Short

		Dim strDuctSyu As String
		Dim strGHinban As String = ""
		Dim intGNum As Short = 0
		Dim strGHinban_INI As String = ""
		Dim strSyurui(3) As String
		Dim strSyuruiM As String

		'Initialize時は以降の処理は実行しない
		If Me.Tag <> "Initialize" Then Exit Sub

        cmdApply.Enabled = False

		'画面のサイズ調節用
		i = Me.Height
		' The form is collapsed to zero height while controls are rearranged; the height saved in
		' i is put back as the last step.
		Me.Height = 0

		' Tag leaves "Initialize" at once, so any reactivation during setup returns at the guard
		' above.
		Me.Tag = "START"

		mintZetaHandB1 = 0
		mintZetaHandA1 = 0
		mintZetaHandA2 = 0

		lblKiki.Text = mstrKikiType
		lblHinban.Text = mstrHinban
		lblFDHinban.Text = mstrFDHinban
		cmdQhi(1).Visible = False

		'ゼータはメイン品番で0,1=プッシュプル分
		chkZetaHandMulti(Trim(lblFDHinban.Text), 0)


		Dim strMainPN As String
		mstrGHinban = ""
		strMainPN = GetMainPN(mstrHinban)

		'総圧損（ピッチ同梱)は持っているか検索(室内DBから)
		'戻り値は同梱品番(呼ばれた時点通じで判断　静圧呼出　有効静圧呼出)
		gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & Replace(strMainPN, "'", "''") & "'"
		gdbRDMst = gcmdMst.ExecuteReader
		' With no matching row the grille diameter is zero and both grille part numbers stay
		' empty, so the labels below take the initial-value path with an empty value.
		If gdbRDMst.HasRows = False Then
			''グリルは０ｍｍ
			msngKokei = 0
		End If
		Do While gdbRDMst.Read
			'グリル総圧損（使わない）
			msngKokei = CIntSafty(gdbRDMst.Item("Kokei").ToString) / 1000
			strGHinban = gdbRDMst.Item("GHinban").ToString	'12

			'同梱にはその室換気扇との入風量指定があるのか(1～)だけ
			intGNum = CIntSafty(gdbRDMst.Item("GNum").ToString)
			'同梱グリルの初期値
			strGHinban_INI = gdbRDMst.Item("GHinban_INI").ToString

			mstrGHinban = strGHinban

			Exit Do
		Loop

		gdbRDMst.Close()


		'機器フラグNo.から圧損は決まっている
		intN = GetKikiFlg_N(strMainPN)

		strSql = ""
		' The flag number goes into the SQL unquoted; only the first row's DuctCode and ShapeNo
		' are kept.
		gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & intN & " Order by KikiFlg_N"
		gdbRDMst = gcmdMst.ExecuteReader
		Do While gdbRDMst.Read

			'設定ダクト種類 (区間種類)
			'例D0：排気管
			'ダクト継ぎ手個別(内閉扉その他)圧損を算出して、[ダクト種類]+継手 で直接設定	'2009.02.09
			strDuctSyu = gdbRDMst.Item("DuctCode").ToString
			' strSql is reused to hold the shape number, which is tested against T21 further down.
			strSql = gdbRDMst.Item("ShapeNo").ToString
			Exit Do
		Loop

        gdbRDMst.Close()

        'ダクト種類は上記以外の場合は、機器フラグNo.によって１個だける
        If strDuctSyu = "" Then

            ' This branch also runs when the flag table returned no row, because an unassigned
            ' String compares equal to "" in VB.
            strDuctSyu = ""

            ' The checks run in order and each match overwrites the one before, so the last true
            ' check wins; if IsKityou_51 and IsTyuukan both return 1, the result is F0.
            If IsKityou_51(intN) = 1 Then strDuctSyu = "D0"
            If IsKityou_53(intN) = 1 Then strDuctSyu = "D0"
            If IsKityou_52(intN) = 1 Then strDuctSyu = "F0"

            If IsQhi_All(intN) = 1 Then strDuctSyu = "Z9"

            '標準には無いがたたみ
            If IsPaipe_All(intN) = 1 Then strDuctSyu = "Z0"

            If IsTyuukan(intN) = 1 Then strDuctSyu = "F0" '790

        End If

		' For these device types, when the matching flag check returns 1, the second cmdQhi button
		' replaces the first, the first is greyed and mintMode becomes 1; that mode is passed to
		' Gril_Set and picks the calculate button later. Type 13 only reveals the second button.
		Select Case mintKikiType
			Case 4
				If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
					cmdQhi(0).Visible = False
					cmdQhi(1).Visible = True
					cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
					mintMode = 1
				End If
			Case 41
				If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
					cmdQhi(0).Visible = False
					cmdQhi(1).Visible = True
					cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
					mintMode = 1
				End If
			Case 5, 10, 16
				If IsTen_In(mintKikiFlg_N) = 1 Then
					cmdQhi(0).Visible = False
					cmdQhi(1).Visible = True
					cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
					mintMode = 1
				End If
			Case 13
				cmdQhi(1).Visible = True
		End Select

        '*********************************************************************
        '形状No.によって確認
        If strSql <> "T21" Then
		Else
			' Shape T21 shows chkNonUse and every other shape hides it; the GoTo skips the hiding
			' line.
			chkNonUse.Visible = True
			GoTo SetControls
		End If
		chkNonUse.Visible = False
		'*********************************************************************

SetControls: 
		If gintHinbanSw = 0 Then
			'同梱
		ElseIf gintHinbanSw = 1 Then
			'個別で選択
		End If

		'グリルの数
		If mintGrilleCnt = 1 Then
			' With one grille, the second grille's room box, inputs 4 to 7, combos, label and zeta
			' box are hidden; grid column 5 is hidden further down for the same case.
			txtRoom_1.Visible = False
			txtInput(4).Visible = False
			txtInput(5).Visible = False
			txtInput(6).Visible = False
			txtInput(7).Visible = False
			cboSyu_1.Visible = False
			cboGril_1.Visible = False
			lblGhinban_1.Visible = False
			txtZetaA2.Visible = False
		End If

		SelectRASA = mintMode '初期は台形ダクト　2008.08.13

		'グリル取得
		Gril_Set(cboGril_0, mintRASizeP, mintMode)
		'パイプタイプ時はレジスタが必要

		'以上

		'品番によっては初期表示がない機種もある
		If strGHinban <> "" Then
			'初期値を同梱品番から取得
			cboGril_0.Text = strGHinban
			' The bundled grille part number wins over the initial value, and the label states
			' which of the two was used.
			lblGhinban_0.Text = "室内端末（１）" & vbNewLine & vbNewLine & "同梱：" & cboGril_0.Text
		Else
			'初期値を取得
			cboGril_0.Text = strGHinban_INI
			lblGhinban_0.Text = "室内端末（１）" & vbNewLine & vbNewLine & "初期値：" & cboGril_0.Text
		End If

		If mintGrilleCnt = 2 Then
			' The second grille list is filled only when there are two grilles, with the same
			' default rule as the first.
			Gril_Set(cboGril_1, mintRASizeP, mintMode)
			'パイプ選択時はレジスタが必要

			'以上
			'品番によっては初期表示がない機種もある
			If strGHinban <> "" Then
				'初期値を同梱品番から取得
				cboGril_1.Text = strGHinban
				lblGhinban_1.Text = "室内端末（２）" & vbNewLine & vbNewLine & "同梱：" & cboGril_1.Text
			Else
				'初期値を取得
				cboGril_1.Text = strGHinban_INI
				lblGhinban_1.Text = "室内端末（２）" & vbNewLine & vbNewLine & "初期値：" & cboGril_1.Text
			End If
		End If

		If mintGrilleCnt = 1 Then
			flexDuctCalc.Cols(5).WidthDisplay = 0
		End If

		' Tag is cleared before Show; mintActivate stays 1 while saved data is loaded and combo
		' indices restored, and returns to 0 below.
		Me.Tag = ""
		Me.Show()
		mintActivate = 1


		'取得したダクト種類は標準品か確認
		mstrDuctSyu_0 = ""
		' The saved duct types are cleared before GetData, so any still empty afterwards fall back
		' to strDuctSyu below.
		mstrDuctSyu_1 = ""
		mstrDuctSyu_2 = ""

		GetData()

		'取得したダクト種類が標準のままか
		Dim bytRevSw As Short
		Dim bytRevSw1 As Short
		Dim bytRevSw2 As Short
		Dim strTmp0 As String
		Dim strTmp1 As String
		Dim strTmp2 As String
		bytRevSw = 0
		bytRevSw1 = 0
		bytRevSw2 = 0
		strTmp0 = ""
		strTmp1 = ""
		strTmp2 = ""

		If mintRevSw = 1 Then

			If mstrDuctSyu_0 <> "" Then
				' The search bounds by the combo's item count but reads lstSyurui, so the two
				' lists must hold the same entries in the same order.
				bytRevSw = -1

				'前の選択と異なる場合は多重ループを抜ける
				For ii = 0 To cboSyu_0.Items.Count - 1

					If lstSyurui.Items(ii) = mstrDuctSyu_0 Then
						bytRevSw = ii
						Exit For
					End If

				Next ii

			End If

			If mstrDuctSyu_1 <> "" Then
				bytRevSw1 = -1

				'前の選択と異なる場合は多重ループを抜ける
				For ii = 0 To cboSyu_1.Items.Count - 1

					If lstSyurui.Items(ii) = mstrDuctSyu_1 Then
						bytRevSw1 = ii
						Exit For
					End If

				Next ii

			End If

			If mstrDuctSyu_2 <> "" Then
				bytRevSw2 = -1

				'前の選択と異なる場合は多重ループを抜ける
				For ii = 0 To cboSyu_2.Items.Count - 1

					If lstSyurui.Items(ii) = mstrDuctSyu_2 Then
						bytRevSw2 = ii
						Exit For
					End If

				Next ii

			End If


			' An index of -1 counts as not found. It is set only for a saved type that is not
			' empty, so any one of the three saved types without a match triggers the
			' message.
			If bytRevSw = -1 Or bytRevSw1 = -1 Or bytRevSw2 = -1 Then
				Call MsgBox("客先仕様に無いダクト種類を使用しています。" & vbNewLine & "「標準リストに戻す」をONにします。", MsgBoxStyle.Information, "ダクト種類")

				' The saved types are copied out and written back around checking chkKikiListPes,
				' so whatever that change does to them is undone.
				strTmp0 = mstrDuctSyu_0
				strTmp1 = mstrDuctSyu_1
				strTmp2 = mstrDuctSyu_2

				chkKikiListPes.Checked = True

				mstrDuctSyu_0 = strTmp0
				mstrDuctSyu_1 = strTmp1
				mstrDuctSyu_2 = strTmp2

			End If

		End If


		'ダクト種類はダクト中の
		If mstrDuctSyu_0 = "" Then

			mstrDuctSyu_0 = strDuctSyu

			' Tag reads "Initialize" only while the selection is cleared, and is emptied right
			' after.
			Me.Tag = "Initialize"
			cboSyu_0.SelectedIndex = -1
			Me.Tag = ""

		End If

		If mstrDuctSyu_1 = "" Then

			mstrDuctSyu_1 = strDuctSyu

			Me.Tag = "Initialize"
			cboSyu_1.SelectedIndex = -1
			Me.Tag = ""

		End If

		If mstrDuctSyu_2 = "" Then

			mstrDuctSyu_2 = strDuctSyu

			Me.Tag = "Initialize"
			cboSyu_2.SelectedIndex = -1
			Me.Tag = ""

		End If


		' When no entry matches, mintSyu_0 keeps its previous value and that index is selected
		' anyway; the same holds for the two loops below.
		For ii = 0 To cboSyu_0.Items.Count - 1
			'前の選択と異なる場合は多重ループを抜ける
			'前の選択が””の場合はそのまま次のコントロール（見出し）へ

			If lstSyurui.Items(ii) = mstrDuctSyu_0 Then
				mintSyu_0 = ii
				Exit For
			End If

		Next ii

		cboSyu_0.SelectedIndex = mintSyu_0

		For ii = 0 To cboSyu_1.Items.Count - 1
			'前の選択と異なる場合は多重ループを抜ける
			'前の選択が""の場合はそのまま次のコントロール（見出し）へ

			If lstSyurui.Items(ii) = mstrDuctSyu_1 Then
				mintSyu_1 = ii
				Exit For
			End If

		Next ii

		cboSyu_1.SelectedIndex = mintSyu_1

		For ii = 0 To cboSyu_2.Items.Count - 1
			'前の選択と異なる場合は多重ループを抜ける
			'前の選択が""の場合はそのまま次のコントロール（見出し）へ

			If lstSyurui.Items(ii) = mstrDuctSyu_2 Then
				mintSyu_2 = ii
				Exit For
			End If

		Next ii

		cboSyu_2.SelectedIndex = mintSyu_2

		' Column 2 of frmMain's selected flexSelect row goes into grid cell (2,6), and the two
		' room texts into (2,4) and (2,5).
		flexDuctCalc.Row = 34
		strSyuruiM = ""
		strSyuruiM = frmMain.flexSelect.Item(frmMain.flexSelect.Row, 2)
		flexDuctCalc.Item(2, 6) = strSyuruiM

		flexDuctCalc.Item(2, 4) = txtRoom_0.Text
		flexDuctCalc.Item(2, 5) = txtRoom_1.Text

		mintActivate = 0
		'一回計算する
		If mintSyu_0 > 0 Then
			' mCalcSw is 1 only for this call; focus then moves to input 2, otherwise to input 0.
			If mintSyu_0 > 0 And txtInput(0).ReadOnly = True Then

				If mintRevSw = 0 Then
				Else
					mCalcSw = 1
					Call cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
					mCalcSw = 0
				End If
				txtInput(2).Focus()

			Else
				txtInput(0).Focus()
			End If
		Else
			txtInput(0).Focus()
		End If

		'デバッグ表示
		If gIni.intTASKMode = 1 Then
			' Debug values are shown only when the TASK mode setting is 1.
			txtDeb.Text = "strDuctSyu=" & strDuctSyu & " msngKokei=" & msngKokei & vbCrLf & "mintSyu_0=" & mintSyu_0 & " mstrDuctSyu_0=" & mstrDuctSyu_0 & vbCrLf & "SelectedIndex=" & cboSyu_0.SelectedIndex
			txtDeb.Visible = True
		End If

		'フォームの高さを戻す
		Me.Height = i

	End Sub

	Public Sub frmHinPQDuctMulti_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		' This is the mark the Activated handler requires before it runs its setup.
		Me.Tag = "Initialize"

		''オブジェクト配列はマニュアルでコードに書く InitilizeFormWindow は無くてもOK

		InitilizeControls()

		mintMode = 0

	End Sub
	''' <summary>
	''' Boxes form groups of four (0–3, 4–7, 8–11). Down from a group's last box goes to the next
	''' type combo, or to cmdNoti(0) after box 11; Up from a group's first box goes to that group's
	''' own type combo.
	''' </summary>
	Private Sub txtInput_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInput_12.KeyDown, txtInput_11.KeyDown, txtInput_10.KeyDown, txtInput_9.KeyDown, txtInput_8.KeyDown, txtInput_0.KeyDown, txtInput_4.KeyDown, txtInput_1.KeyDown, txtInput_5.KeyDown, txtInput_2.KeyDown, txtInput_3.KeyDown, txtInput_6.KeyDown, txtInput_7.KeyDown
		Dim Index As Short
		Dim KeyCode As Short = e.KeyCode
		Dim Shift As Short = e.KeyData \ &H10000

		' The name is read through late binding; a name not listed leaves Index at 0.
		Select Case Sender.name
			Case "txtInput_0"
				Index = 0
			Case "txtInput_1"
				Index = 1
			Case "txtInput_2"
				Index = 2
			Case "txtInput_3"
				Index = 3
			Case "txtInput_4"
				Index = 4
			Case "txtInput_5"
				Index = 5
			Case "txtInput_6"
				Index = 6
			Case "txtInput_7"
				Index = 7
			Case "txtInput_8"
				Index = 8
			Case "txtInput_9"
				Index = 9
			Case "txtInput_10"
				Index = 10
			Case "txtInput_11"
				Index = 11
			Case "txtInput_12"
				Index = 12
		End Select

		Select Case KeyCode

			Case System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.Down

				' Enter and Down, like Up below, first rewrite the box's text through CSngSafty
				' before moving focus.
				txtInput(Index).Text = CSngSafty(txtInput(Index).Text)

				If Index = 3 Then

					cboSyu_1.Focus()

				ElseIf Index = 7 Then

					cboSyu_2.Focus()

				ElseIf Index = 11 Then

					cmdNoti(0).Focus()

				Else

					txtInput(Index + 1).Focus()

				End If

			Case System.Windows.Forms.Keys.Up


				txtInput(Index).Text = CSngSafty(txtInput(Index).Text)

				If Index = 0 Then

					cboSyu_0.Focus()

				ElseIf Index = 4 Then

					cboSyu_1.Focus()

				ElseIf Index = 8 Then

					cboSyu_2.Focus()

				Else

					txtInput(Index - 1).Focus()

				End If


		End Select

	End Sub

#End Region
End Class
