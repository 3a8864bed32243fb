' Sets up and drives a multi-section duct pressure-loss sheet. At setup, the numbered controls are
' bound into arrays, the three duct-type combo boxes are filled, and the flexDuctCalc grid is laid
' out with its labels, formulas and merged cells. When a duct type is picked, the shared handler
' looks up friction values for the airflow in msngKokei, writes them to that section's text boxes
' and grid cells, and can trigger cmdCalc_Click to recompute. The form's Tag is shared state:
' "Initialize" makes the handler do nothing, and "cbo_Change" marks a change the handler started
' itself. Applying marks the current mode finished, then either moves to the second mode or closes
' the form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms

Partial Public Class frmHinPQDuctMulti
	Inherits System.Windows.Forms.Form

	'******※追加2002.2.5

#Disable Warning IDE1006 ' 命名スタイル
#Enable Warning IDE1006 ' 命名スタイル

	''' <summary>
	''' Must run before any handler that indexes txtInput, cmdQhi or cmdNoti, since those arrays are
	''' only filled here; the grid holds four sections in rows 3-8, 9-17, 19-27 and 28-33, with the
	''' total Pr in row 34.
	''' </summary>
	Public Sub InitilizeControls()


		''コントロール配列の設定
		''ボタン
		txtInput(0) = txtInput_0
		' txtInput is grouped in fours per combo: for combo n the change handler uses 4n for the
		' friction coefficient, 4n+1 for the friction resistance and 4n+2 as the next focus, so
		' cboSyu_1 maps to 4, 5 and 6; index 12 is outside the groups.
		txtInput(1) = txtInput_1
		txtInput(2) = txtInput_2
		txtInput(3) = txtInput_3
		txtInput(4) = txtInput_4
		txtInput(5) = txtInput_5
		txtInput(6) = txtInput_6
		txtInput(7) = txtInput_7
		txtInput(8) = txtInput_8
		txtInput(9) = txtInput_9
		txtInput(10) = txtInput_10
		txtInput(11) = txtInput_11
		txtInput(12) = txtInput_12

		' cmdApply_Click indexes cmdQhi by mintMode and reads cmdQhi(1).Tag to decide whether the
		' second mode still has to be shown.
		cmdQhi(0) = cmdRA
		cmdQhi(1) = cmdSA

		' The change handler indexes cmdNoti through basPqPrintSpline.gintNoch - 1 and
		' mintLH(mintMode), so those indices have to land within 0 to 9.
		cmdNoti(0) = cmdCalc_0
		cmdNoti(1) = cmdCalc_1
		cmdNoti(2) = cmdCalc_2
		cmdNoti(3) = cmdCalc_3
		cmdNoti(4) = cmdCalc_4
		cmdNoti(5) = cmdCalc_5
		cmdNoti(6) = cmdCalc_6
		cmdNoti(7) = cmdCalc_7
		cmdNoti(8) = cmdCalc_8
		cmdNoti(9) = cmdCalc_9

		Dim i As Short
		Dim sng試験風量 As Single
		Dim sngノズル径1 As Single
		Dim sngノズル径2 As Single
		Dim str部屋名 As String

		Dim cellr As C1.Win.C1FlexGrid.CellRange

		Dim lngStR As Short ''開始行
		Dim lngStC As Short ''開始列
		Dim lngEnR As Short ''終了行
		Dim lngEnC As Short ''終了列

		str部屋名 = ""
		sng試験風量 = 0
		sngノズル径2 = 0
		sngノズル径1 = 0

		''ダクト計算のコードを設定
		Call basFigure.setDuctSyurui(L_W.PlanGroupNo, cboSyu_0, lstSyurui)
		' All three combos get the same list; the change handler treats lstSyurui as parallel to
		' them, reading the duct code at the combo's SelectedIndex.
		Call basFigure.setDuctSyurui(L_W.PlanGroupNo, cboSyu_1, lstSyurui)
		Call basFigure.setDuctSyurui(L_W.PlanGroupNo, cboSyu_2, lstSyurui)

		' Only the displayed text of item 0 is replaced; the lstSyurui entry at index 0 is
		' untouched, so the code looked up for that item stays as loaded.
		cboSyu_0.Items.Item(0) = "その他(λ、ζ値を直接入力)"
		cboSyu_1.Items.Item(0) = "その他(λ、ζ値を直接入力)"
		cboSyu_2.Items.Item(0) = "その他(λ、ζ値を直接入力)"

		txtInput(0).Enabled = True
		txtInput(1).Enabled = True
		txtInput(4).Enabled = True
		txtInput(5).Enabled = True
		txtInput(8).Enabled = True
		txtInput(9).Enabled = True
		' Lengths follow the four-box groups, 5, 5, 7 and 2 characters for each of the three
		' groups, and 6 for txtInput(12).
		txtInput(0).MaxLength = 5
		txtInput(1).MaxLength = 5
		txtInput(2).MaxLength = 7
		txtInput(3).MaxLength = 2
		txtInput(4).MaxLength = 5
		txtInput(5).MaxLength = 5
		txtInput(6).MaxLength = 7
		txtInput(7).MaxLength = 2
		txtInput(8).MaxLength = 5
		txtInput(9).MaxLength = 5
		txtInput(10).MaxLength = 7
		txtInput(11).MaxLength = 2
		txtInput(12).MaxLength = 6

		With flexDuctCalc
			.Rows.Count = 35
			.Cols.Count = 7

			.Rows.Fixed = 0
			' With no fixed rows and four fixed columns, columns 0-3 carry labels, units and item
			' numbers while columns 4-6 carry values; widths are multiples of lblDummy.Width so
			' they scale with that label.
			.Cols.Fixed = 4

			.Cols(0).WidthDisplay = lblDummy.Width * 4  '' 計算書上での幅
			.Cols(1).WidthDisplay = lblDummy.Width * 8  '' 計算書上での幅

			.Cols(2).WidthDisplay = lblDummy.Width * 4.2   '' 計算書上での幅

			.Cols(3).WidthDisplay = lblDummy.Width * 2.3  '' 計算書上での幅

			.Cols(4).WidthDisplay = lblDummy.Width * 3.5  '' 計算書上での幅
			.Cols(5).WidthDisplay = lblDummy.Width * 3.5  '' 計算書上での幅

			.Cols(6).WidthDisplay = lblDummy.Width * 4.2 '' 計算書上での幅
			' Row 18 keeps its place in the grid's row numbering but has zero height, so it is
			' never seen.
			.Rows(18).HeightDisplay = 0 ''Pvの行は隠す

			''部屋名欄
			.SetData(0, 4, "部屋名")
			''タイトル
			.SetData(1, 6, "本体吸込み")

			''室内端末
			.SetData(3, 0, "室内端末")
			.SetData(3, 1, "風量 Ｑ")
			.SetData(3, 2, "(m3/h)")
			.SetData(3, 3, "(1)")

			.SetData(4, 1, "ダクト径 Ｄ")
			.SetData(4, 2, "(m)")
			.SetData(4, 3, "(2)")

			.SetData(5, 1, "基準風量 Ｑｓ")
			.SetData(5, 2, "(m3/h)")
			.SetData(5, 3, "(3)")

			.SetData(6, 1, "基準動圧 Ｐｖ")
			.SetData(6, 2, "(Pa)")
			.SetData(6, 3, "(4)")

			.SetData(7, 1, "室内端末 ζ")
			.SetData(7, 2, "")
			.SetData(7, 3, "(5)")

			.SetData(8, 0, "           (ｲ)")
			.SetData(8, 1, "=(5)×(4)×[(1)/(3)]^2")

			''２次ダクト
			.SetData(9, 0, "２次ダクト")
			.SetData(9, 1, "風量 Ｑ")
			.SetData(9, 2, "(m3/h)")
			.SetData(9, 3, "(1)")

			.SetData(10, 1, "基準風量 Ｑｓ")
			.SetData(10, 2, "(m3/h)")
			.SetData(10, 3, "(2)")

			.SetData(11, 1, "ダクト径 Ｄ")
			.SetData(11, 2, "(m)")
			.SetData(11, 3, "(3)")

			.SetData(12, 1, "基準動圧 Ｐｖ")
			.SetData(12, 2, "(Pa)")
			.SetData(12, 3, "(4)")

			.SetData(13, 1, "ダクト長さ L")
			.SetData(13, 2, "(m)")
			.SetData(13, 3, "(5)")

			.SetData(14, 1, "摩擦係数 λ")
			.SetData(14, 2, "")
			.SetData(14, 3, "(6)")

			.SetData(15, 1, "曲り部のζB")
			.SetData(15, 2, "")
			.SetData(15, 3, "(7)")

			.SetData(16, 1, "曲りの個数")
			.SetData(16, 2, "")
			.SetData(16, 3, "(8)")

			.SetData(17, 0, "          (ﾛ)")
			.SetData(17, 1, "=[(6)×(5)/(3)+(7)×(8)]×(4)×[(1)/(2)]^2")

			''１次ダクト
			.SetData(19, 0, "１次ダクト")
			.SetData(19, 1, "風量 Ｑ")
			.SetData(19, 2, "(m3/h)")
			.SetData(19, 3, "(1)")

			.SetData(20, 1, "基準風量 Ｑｓ")
			.SetData(20, 2, "(m3/h)")
			.SetData(20, 3, "(2)")

			.SetData(21, 1, "ダクト径 Ｄ")
			.SetData(21, 2, "(m)")
			.SetData(21, 3, "(3)")

			.SetData(22, 1, "基準動圧 Ｐｖ")
			.SetData(22, 2, "(Pa)")
			.SetData(22, 3, "(4)")

			.SetData(23, 1, "ダクト長さ L")
			.SetData(23, 2, "(m)")
			.SetData(23, 3, "(5)")

			.SetData(24, 1, "摩擦係数 λ")
			.SetData(24, 2, "")
			.SetData(24, 3, "(6)")

			.SetData(25, 1, "曲り部のζB")
			.SetData(25, 2, "")
			.SetData(25, 3, "(7)")

			.SetData(26, 1, "曲りの個数")
			.SetData(26, 2, "")
			.SetData(26, 3, "(8)")

			.SetData(27, 0, "          (ﾊ)")
			.SetData(27, 1, "=[(6)×(5)/(3)+(7)×(8)]×(4)×[(1)/(2)]^2")

			''室外端末
			.SetData(28, 0, "室外端末")
			.SetData(28, 1, "風量 Ｑ")
			.SetData(28, 2, "(m3/h)")
			.SetData(28, 3, "(1)")

			.SetData(29, 1, "ダクト径 Ｄ")
			.SetData(29, 2, "(m)")
			.SetData(29, 3, "(2)")

			.SetData(30, 1, "基準風量 Ｑｓ")
			.SetData(30, 2, "(m3/h)")
			.SetData(30, 3, "(3)")

			.SetData(31, 1, "基準動圧 Ｐｖ")
			.SetData(31, 2, "(Pa)")
			.SetData(31, 3, "(4)")

			.SetData(32, 1, "室内端末 ζ")
			.SetData(32, 2, "")
			.SetData(32, 3, "(5)")

			.SetData(33, 0, "           (ﾆ)")
			.SetData(33, 1, "=(5)×(4)×[(1)/(3)]^2")

			.SetData(34, 1, "Pr=(ｲ)+(ﾛ)+(ﾊ)+(ﾆ)")

			.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell

			.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
			''マージ
			.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly

			.Cols(0).AllowMerging = True
			.Cols(1).AllowMerging = True
			.Cols(2).AllowMerging = True
			.Cols(3).AllowMerging = True

			.AllowEditing = False
			''ソート禁止
			.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
			.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.None
			' Only the last AllowMerging assignment holds, so merging is Custom and only the
			' ranges added to MergedRanges below are joined.
			.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom

			''マージのリセット
			.MergedRanges.Clear()

			lngStR = 0
			lngStC = 0
			lngEnR = 0
			lngEnC = 0

			''ヘッダの"部屋名"タイトルを結合する
			lngStC = 4
			lngEnC = 6
			lngStR = 0
			lngEnR = 0
			cellr = .GetCellRange(lngStR, lngStC, lngEnR, lngEnC)
			.MergedRanges.Add(cellr)

			.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			.Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

			''縦結合
			lngStC = 0
			lngEnC = 3
			lngStR = 0
			lngEnR = 2
			cellr = .GetCellRange(lngStR, lngStC, lngEnR, lngEnC)
			' The header block spans rows 0-2 across columns 0-3.
			.MergedRanges.Add(cellr)

			''部屋計算の設定
			lngStC = 4
			lngEnC = 6
			lngStR = 19
			lngEnR = 34

			' From row 19 to 34, columns 4-6 of each row are merged, so the lower sections show
			' one value per row.
			For i = lngStR To lngEnR
				''横結合
				cellr = .GetCellRange(i, lngStC, i, lngEnC)
				.MergedRanges.Add(cellr)
			Next

			lngStC = 6
			lngEnC = 6

			''(ｲ)(ﾛ)項　計算欄の縦結合
			lngStR = 4
			lngEnR = 17

			' Column 6 becomes one tall cell over rows 4-17, beside the first two sections.
			cellr = .GetCellRange(lngStR, lngStC, lngEnR, lngEnC)
			.MergedRanges.Add(cellr)

			''1(1)(2)(3)のセル結合
			lngStC = 1
			' The formula rows 8, 17, 27 and 33 are merged across columns 1-3 so each formula text
			' sits in one cell.
			lngEnC = 3

			''室内端末の(ｲ)項のセル結合
			lngStR = 8
			lngEnR = 8

			cellr = .GetCellRange(lngStR, lngStC, lngEnR, lngEnC)
			.MergedRanges.Add(cellr)

			''２次ダクトの(ﾛ)項のセル結合
			lngStR = 17
			lngEnR = 17

			cellr = .GetCellRange(lngStR, lngStC, lngEnR, lngEnC)
			.MergedRanges.Add(cellr)

			''１次ダクトの(ﾊ)項のセル結合
			lngStR = 27
			lngEnR = 27

			cellr = .GetCellRange(lngStR, lngStC, lngEnR, lngEnC)
			.MergedRanges.Add(cellr)

			''室外端末の(ﾆ)項のセル結合
			lngStR = 33
			lngEnR = 33

			cellr = .GetCellRange(lngStR, lngStC, lngEnR, lngEnC)
			.MergedRanges.Add(cellr)
		End With

		''Pvを入力できないようにする 
		With txtZeta
			' txtZeta is placed at lblP's left edge but hidden, while txtZetaA1 and txtZetaA2 stay
			' visible as read-only.
			.Left = lblP.Left
			.Visible = False
			.ImeMode = System.Windows.Forms.ImeMode.Off
		End With

		With txtZetaA1
			.ReadOnly = True
		End With

		With txtZetaA2
			.ReadOnly = True
		End With


	End Sub

#Region "処理モジュール"

	''' <summary>
	''' Returns True unconditionally, so cmdApply_Click always gets past its first check.
	''' </summary>
	Private Function ApplyData() As Boolean

		Return True

	End Function

	Private Sub cboSyu_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSyu_0.Click

	End Sub

	''' <summary>
	''' Serves all three combos by matching the sender's name; a name matching none of the cases
	''' leaves AppliesA at 0 and the duct code empty.
	''' </summary>
	Private Sub cboSyu_SelectedIndexChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cboSyu_2.SelectedIndexChanged, cboSyu_0.SelectedIndexChanged, cboSyu_1.SelectedIndexChanged
		Dim sng系統風量 As Single
		Dim sng摩擦抵抗 As Single
		Dim sng摩擦係数 As Single
		Dim str種類 As String
		Dim sngノズル径 As Single
		Dim intRet As Short
		Dim str部屋名 As String = ""

		Dim strMsg As String ''メッセージを返す

		Dim intChange As Short ''値の変更
		Dim strCmb As String ''コンボボックスのコントロール名

		Dim AppliesA As Short '' used to switch between using either cboSyu_0 or cboSyu_1 , saving variables

		intChange = 0
		str種類 = ""
		sng系統風量 = msngKokei
		sng摩擦抵抗 = 0
		sng摩擦係数 = 0
		intRet = 0

		' The Tag check comes before anything is stored, so while Tag is "Initialize" selections
		' leave mintSyu_n and mstrDuctSyu_n unchanged.
		strCmb = CStr(Sender.name)

		'**********************************
		''処理なし
		If Tag = "Initialize" Then
			Exit Sub
		End If

		''SYURUI ALLOCATION
		Select Case strCmb

			Case "cboSyu_0"

				AppliesA = 0
				''
				str部屋名 = cboSyu_0.Text
				intChange = cboSyu_0.SelectedIndex
				' Relies on SelectedIndex being a valid index into lstSyurui, where the matching
				' duct code is read.
				mintSyu_0 = cboSyu_0.SelectedIndex
				''選択したコンボボックスのダクトコード
				mstrDuctSyu_0 = CStr(lstSyurui.Items.Item(mintSyu_0))
				str種類 = mstrDuctSyu_0
			Case "cboSyu_1"

				AppliesA = 1
				''
				str部屋名 = cboSyu_1.Text
				intChange = cboSyu_1.SelectedIndex
				mintSyu_1 = cboSyu_1.SelectedIndex
				''選択したコンボボックスのダクトコード
				mstrDuctSyu_1 = CStr(lstSyurui.Items.Item(mintSyu_1))
				str種類 = mstrDuctSyu_1
			Case "cboSyu_2"

				AppliesA = 2
				''
				str部屋名 = cboSyu_2.Text
				intChange = cboSyu_2.SelectedIndex
				mintSyu_2 = cboSyu_2.SelectedIndex
				''選択したコンボボックスのダクトコード
				mstrDuctSyu_2 = CStr(lstSyurui.Items.Item(mintSyu_2))
				str種類 = mstrDuctSyu_2
		End Select
		'**********************************

		If Tag = "" Then Tag = "cbo_Change"
		''系統風量
		strMsg = ""
		' Tag becomes "cbo_Change" only if it was empty, marking this call as the owner of the
		' update; the airflow is scaled by 1000 and converted to Short for the duct check, e.g.
		' 0.15 becomes 150.
		sngノズル径 = CShort(sng系統風量 * 1000)

		''選択されたダクト種類をチェックする
		If basPqPrintSpline.chkDuctHin(str種類, sngノズル径, strMsg) = False Then
			' On a rejected duct type the message is shown, the marker is cleared only if this
			' call set it, and nothing is written to the boxes or grid.
			MsgBox(strMsg, MsgBoxStyle.Information, "ﾀﾞｸﾄ種類選択")
			If Tag = "cbo_Change" Then Tag = ""
			Exit Sub
		End If

		''摩擦抵抗＆摩擦係数を求める
		Call basPqPrintSpline.GetDuctMas(str種類, sng系統風量, sng摩擦抵抗, sng摩擦係数)

		''摩擦係数が０の時は入力を許可するようにする
		If sng摩擦係数 = 0 Then
			' intRet 1 leaves the section's two boxes editable and focuses the first; intRet 0
			' locks them and focuses the third box of the group.
			intRet = 1
		End If

		' Example: a change on cboSyu_2 (AppliesA 2) writes txtInput(8) and txtInput(9) and, when
		' they are locked, focuses txtInput(10).
		txtInput(0 + 4 * AppliesA).Text = CStr(sng摩擦係数)
		txtInput(1 + 4 * AppliesA).Text = CStr(sng摩擦抵抗)

		''readoly or not
		If intRet = 0 Then
			txtInput(0 + 4 * AppliesA).ReadOnly = True
			txtInput(1 + 4 * AppliesA).ReadOnly = True
		Else
			txtInput(0 + 4 * AppliesA).ReadOnly = False
			txtInput(1 + 4 * AppliesA).ReadOnly = False
		End If

		' gintNoch is a 1-based button number: 0 is raised to 1, and a disabled button moves it on
		' by one step only, without checking the next one.
		If basPqPrintSpline.gintNoch = 0 Then basPqPrintSpline.gintNoch = 1
		If cmdNoti(basPqPrintSpline.gintNoch - 1).Enabled = False Then
			basPqPrintSpline.gintNoch = basPqPrintSpline.gintNoch + 1
		End If

		''ダクトの種類がその他(λ、ζ値を直接入力)なら入力可能
		If intRet = 0 Then
			txtInput(2 + 4 * AppliesA).Focus()
		Else
			txtInput(0 + 4 * AppliesA).Focus()
		End If

		' After this, the grid block runs only if this call set the marker or Tag was already
		' empty; any other Tag value skips the grid update and the recalculation.
		If Tag = "cbo_Change" Then Tag = ""

		If Tag = "" Then
			''摩擦係数
			sng摩擦係数 = CSngSafty(txtInput(0 + 4 * AppliesA).Text)
			''摩擦抵抗
			sng摩擦抵抗 = CSngSafty(txtInput(1 + 4 * AppliesA).Text)


			' Values are read back from the boxes through CSngSafty so the grid matches them;
			' cboSyu_0 fills rows 14-15 of column 4, cboSyu_1 rows 14-15 of column 5, and cboSyu_2
			' rows 24-25 of column 4, each to three decimals.
			Select Case AppliesA
				Case 0
					'０次ダクトの表示
					flexDuctCalc.Item(14, 4) = VB.Format(sng摩擦係数, "0.000")
					flexDuctCalc.Item(15, 4) = VB.Format(sng摩擦抵抗, "0.000")
				Case 1
					'１次ダクトの表示
					flexDuctCalc.Item(14, 5) = VB.Format(sng摩擦係数, "0.000")
					flexDuctCalc.Item(15, 5) = VB.Format(sng摩擦抵抗, "0.000")
				Case 2
					'２次ダクトの表示
					flexDuctCalc.Item(24, 4) = VB.Format(sng摩擦係数, "0.000")
					flexDuctCalc.Item(25, 4) = VB.Format(sng摩擦抵抗, "0.000")
			End Select


			' With mintActivate at 1 the grid is updated but not recalculated; otherwise mCalcSw
			' is 1 only during the cmdCalc_Click call on the button chosen by mintLH(mintMode).
			If mintActivate = 1 Then
				Exit Sub
			Else
				mCalcSw = 1
				''摩擦係数、摩擦抵抗の再計算
				Call cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
				mCalcSw = 0
			End If

		End If

	End Sub

	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click

		Dim intRet As Short

		intRet = ApplyData()
		If intRet = False Then Exit Sub

		' The "End" tag records the current mode as done; a blank Tag on the second mode's button
		' is what sends the form there instead of closing.
		cmdQhi(mintMode).Tag = "End"
		''送風機形式が太陽の時
		If mintKikiType = 13 And cmdQhi(1).Visible = True Then
			If mintApplySw = 1 Then Exit Sub
			If Trim(CStr(cmdQhi(1).Tag)) = "" Then
				Call cmdQhi_Click(cmdSA, New System.EventArgs())
				Exit Sub
			End If
		End If

		' Reached when the type is not 13, the second button is hidden, or both modes are tagged
		' and mintApplySw is not 1.
		Me.Close()

	End Sub

	Private Sub cmdCalc_0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCalc_9.GotFocus, cmdCalc_8.GotFocus, cmdCalc_7.GotFocus, cmdCalc_6.GotFocus, cmdCalc_5.GotFocus, cmdCalc_4.GotFocus, cmdCalc_3.GotFocus, cmdCalc_2.GotFocus, cmdCalc_1.GotFocus, cmdCalc_0.GotFocus
		' Focus on any of the ten calculation buttons sets mintNoti_On to 1; nothing here sets it
		' back.
		mintNoti_On = 1
	End Sub

#End Region
End Class
