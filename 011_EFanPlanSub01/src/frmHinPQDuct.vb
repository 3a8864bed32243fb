' Form where the user picks a duct type and enters its length, bend count and related values, then
' gets the fan's operating air volume and pressure for the room selected in frmMain. The saved
' duct row for that room lives in tblDuctPipe. Load sets Tag to "Initialize" and wires the control
' arrays. The first Activated event reads the main unit's diameter and a default duct code from
' the master tables, clears Tag and calls GetData. GetData decides whether ζ is typed by hand,
' reloads the saved row through ReadDuctPipeData, redraws the curves and replays cmdCalc_Click for
' the saved notch, which puts the result in lblQ1 and lblP1. Direction (exhaust 0, supply 1) and
' notch travel to the calculation routines through shared module values such as SelectRASA,
' SelectNoti, gintNoch and gstrNoch.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms.Control
Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic

Friend Class frmHinPQDuct
	Inherits System.Windows.Forms.Form

	Public mstrType As String
	Private mfrmParent As Form
	Public mstrKikiType As String
	''' <summary>
	''' Compared with 4, 5, 10 and 13 in Activated; a value of 13 shows both direction buttons and
	''' makes Apply handle both directions before closing.
	''' </summary>
	Public mintKikiType As Short 'ﾌｧﾝの種類(固定ﾌｫｰﾑI/F)
	''' <summary>
	''' When the caller leaves this at 0, cmdCalc_Click fills it from lblHinban through
	''' GetKikiFlg_N. The IsTen_In and IsPaipe_All_In tests on it choose the calculation mode and
	''' which tblDuctPipe columns are read and written.
	''' </summary>
	Public mintKikiFlg_N As Integer '機器ﾌﾗｸﾞ(固定ﾌｫｰﾑI/F)
	Private mintSenSw As Short
	Public mstrHinban As String '本体品番(固定ﾌｫｰﾑI/F)
	Public mstrFDHinban As String 'フード品番(固定ﾌｫｰﾑI/F)
	''' <summary>
	''' Index into cboSyu and lstSyurui, which are used in parallel: cboSyu shows the name and
	''' lstSyurui holds the duct code at the same index.
	''' </summary>
	Private mintSyu As Short 'ﾀﾞｸﾄの種類(固定ﾌｫｰﾑI/F)
	''' <summary>
	''' Also indexes cmdQhi and mintLH, so it must stay 0 or 1.
	''' </summary>
	Public mintMode As Short '排気 = 0 給気 = 1
	''' <summary>
	''' Holds the chosen notch button index per direction: element 0 for exhaust, element 1 for
	''' supply. ReadDuctPipeData sets -1 when the saved LH column is null, and GetData then clears
	''' the result column and stops before calculating.
	''' </summary>
	Public mintLH() As Short = New Short(1) {} '強 = 0 中 = 1 弱 = 2
	''' <summary>
	''' 0 normally. It is 1 while cmdApply_Click runs from the direction prompt or from itself,
	''' which makes the two-direction branch return before closing. It is 2 while Apply switches
	''' back to exhaust, which stops cmdQhi_Click from asking again.
	''' </summary>
	Private mintApplySw As Short
	''' <summary>
	''' Set in Activated to MstHinS0New.Kokei divided by 1000 (a stored 150 becomes 0.15), or to 0
	''' when the part has no row. Passed to GetDuctMas as the starting diameter.
	''' </summary>
	Private msngKokei As Single ' mm
	''' <summary>
	''' Duct code for the current selection; ReadDuctPipeData fills it from the saved row and
	''' Activated falls back to the code from tblKikiFlg when it stays empty.
	''' </summary>
	Public mstrDuctSyu As String
	''' <summary>
	''' VB array sizes are upper bounds, so txtInput has six slots; InitilizeControls fills 0 to 4
	''' in InputCode order, cmdQhi fills 0 and 1, and cmdNoti fills all ten.
	''' </summary>
	Public txtInput(5) As System.Windows.Forms.TextBox
	Public cmdQhi(2) As System.Windows.Forms.Button
	Public cmdNoti(9) As System.Windows.Forms.Button
	''' <summary>
	''' Set to 1 when a notch button gains focus; GetData sets it from mintRevSw before replaying a
	''' calculation.
	''' </summary>
	Public mintNoti_On As Short
	''' <summary>
	''' ReadDuctPipeData sets -1 while reading. It ends at 0 when no matching row exists or the row
	''' belongs to another part number, and at 1 when a row was loaded.
	''' </summary>
	Public mintRevSw As Short '0:読込み以外から 1:読込みより
	''' <summary>
	''' Set by chkZetaHand; when 1, ζ comes from txtZeta and is read from and written to the zetaB1
	''' columns.
	''' </summary>
	Public mintZetaHand As Short = 0 '0:自動 1:手入力
	''' <summary>
	''' When 1, cmdCalc_Click leaves focus where it is instead of moving it to Apply.
	''' </summary>
	Private mintTestChg As Short = 0

	''' <summary>
	''' Slot numbers in txtInput; the same order drives Enter, Down and Up navigation in
	''' txtInput_KeyDown.
	''' </summary>
	Public Enum InputCode
		mcintMas = 0
		mcintP1 = 1
		mcintDlen = 2
		mcintDpos = 3
		mcintq0 = 4
	End Enum

	''' <summary>
	''' Called from Load before anything else, because every other handler reaches the text boxes
	''' and buttons only through these arrays. It fills the duct-type lists and sets input length
	''' limits. It also lays out flexDuctCalc as a 16-row, 3-column sheet: the first two columns
	''' hold fixed labels and formulas, and the third column takes values.
	''' </summary>
	Public Sub InitilizeControls()

		txtInput(InputCode.mcintMas) = txtInput_0
		txtInput(InputCode.mcintP1) = txtInput_1
		txtInput(InputCode.mcintDlen) = txtInput_2
		txtInput(InputCode.mcintDpos) = txtInput_3
		txtInput(InputCode.mcintq0) = txtInput_4
		cmdQhi(0) = cmdRA
		cmdQhi(1) = cmdSA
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

		Dim mstrDefault, mstrDummy As String
		Dim musMas As Single
		Dim musDlen As Single
		Dim musP1 As Single
		mstrDefault = ""
		musMas = 0
		musDlen = 0
		musP1 = 0

		' Fills both cboSyu and lstSyurui for the plan group; entry 0 is then relabelled as the
		' type where λ and ζ are entered directly.
		setDuctSyurui(L_W.PlanGroupNo, cboSyu, lstSyurui)
		cboSyu.Items.Item(0) = "その他(λ、ζ値を直接入力)"
		txtInput(InputCode.mcintMas).Enabled = True
		txtInput(InputCode.mcintP1).Enabled = True
		txtInput(InputCode.mcintMas).MaxLength = 5
		txtInput(InputCode.mcintP1).MaxLength = 5
		txtInput(InputCode.mcintDlen).MaxLength = 7
		txtInput(InputCode.mcintDpos).MaxLength = 2
		txtInput(InputCode.mcintq0).MaxLength = 6
		' Rows 0 to 8 hold the primary duct term (ｲ), rows 9 to 14 the outdoor terminal term (ﾛ),
		' and row 15 their sum. As an example of the (ｲ) formula, λ 0.02, L 5, D 0.1, ζB 0.5 and 2
		' bends give 0.02×5/0.1+0.5×2 = 2, so (ｲ) is 2×Pv×(Q/Qs)².
		With flexDuctCalc
			.Rows.Count = 16
			.Cols.Count = 3
			.Rows.Fixed = 0
			.Cols.Fixed = 2
			.SetData(0, 0, "１次ダクト")
			.SetData(0, 1, "(1)風量 Ｑ")
			.SetData(0, 2, "")
			.SetData(1, 1, "(2)基準風量 Ｑｓ")
			.SetData(2, 1, "(3)ダクト径 Ｄ")
			.SetData(3, 1, "(4)基準動圧 Ｐｖ")
			.SetData(4, 1, "(5)ダクト長さ L")
			.SetData(5, 1, "(6)摩擦係数 λ")
			.SetData(6, 1, "(7)曲り部のζB")
			.SetData(7, 1, "(8)曲り部の個数")
			.SetData(8, 0, "          (ｲ)")
			.SetData(8, 1, "=[(6)×(5)/(3)+(7)×(8)]×(4)×[(1)/(2)]^2")
			.SetData(9, 1, "(1)風量 Ｑ")
			.SetData(10, 1, "(2)ダクト径 Ｄ")
			.SetData(11, 1, "(3)基準風量 Ｑｓ")
			.SetData(12, 1, "(4)基準動圧 Ｐｖ")
			.SetData(13, 0, "室外端末")
			.SetData(13, 1, "(5)室外端末 ζ")
			.SetData(14, 0, "          (ﾛ)")
			.SetData(14, 1, "=(5)×(4)×[(1)/(3)]^2")
			.SetData(15, 0, "Pr=(ｲ)+(ﾛ)")

			'レイアウトをフレックスグリッド内で表現する
			.SelectionMode = SelectionModeEnum.Row
			.FocusRect = FocusRectEnum.None
			' Spill merging lets the long formula text in column 1 run over into the empty value
			' cell next to it.
			.AllowMerging = AllowMergingEnum.Spill
			.Cols(0).AllowMerging = True
			.Cols(1).AllowMerging = True
		End With
		' txtZeta sits where lblP sits and starts hidden; chkZetaHand shows exactly one of the
		' two, depending on whether ζ is typed.
		With txtZeta
			.Left = lblP.Left
			.Visible = False
			.ImeMode = System.Windows.Forms.ImeMode.Off
		End With
	End Sub

	''' <summary>
	''' Returns True without checks, so the guard in cmdApply_Click never stops it.
	''' </summary>
	Private Function ApplyData() As Boolean
		ApplyData = True
	End Function

	''' <summary>
	''' Runs when the duct type changes. It returns early while Tag is "Initialize", so filling the
	''' combo during setup does not start a calculation. GetDuctMas returns defaults for the chosen
	''' code, starting from msngKokei. A zero sngDlen means there is no stored default, so the first
	''' two boxes stay editable and get focus; otherwise they are locked and focus moves to the duct
	''' length. The current notch is then recalculated.
	''' </summary>
	Private Sub cboSyu_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSyu.SelectedIndexChanged
		Dim sngSyusu As Short
		Dim strSyu As String
		Dim sngKokei As Single
		Dim sngP1 As Single
		Dim sngDlen As Single
		Dim intMasCk As Short

		'種類追加
		sngSyusu = cboSyu.SelectedIndex
		' These two lookups run before the Tag check, so they happen during setup as well.
		strSyu = lstSyurui.Items.Item(sngSyusu) '選択した種類から抽出

		sngKokei = msngKokei
		sngP1 = 0
		sngDlen = 0
		intMasCk = 0

		If Me.Tag = "Initialize" Then Exit Sub
		mintSyu = cboSyu.SelectedIndex
		mstrDuctSyu = lstSyurui.Items.Item(mintSyu) '選択した種類から抽出

		GetDuctMas(strSyu, sngKokei, sngP1, sngDlen) '初期値の算出
		If sngDlen = 0 Then intMasCk = 1
		' The returned sngDlen goes into the first box (mcintMas) and sngP1 into the second.
		txtInput(InputCode.mcintMas).Text = CStr(sngDlen) 'DBより値セット
		txtInput(InputCode.mcintP1).Text = CStr(sngP1) 'DBより値セット
		If intMasCk = 0 Then
			txtInput(InputCode.mcintMas).ReadOnly = True
			txtInput(InputCode.mcintP1).ReadOnly = True
		Else
			txtInput(InputCode.mcintMas).ReadOnly = False
			txtInput(InputCode.mcintP1).ReadOnly = False
		End If
		' A gintNoch of 0 means no notch has been chosen yet, so the first is used. If that button
		' is disabled, the next one is taken: with gintNoch 2 and cmdNoti(1) disabled, gintNoch
		' becomes 3 and cmdNoti(2) is used.
		If gintNoch = 0 Then gintNoch = 1
		If cmdNoti(gintNoch - 1).Enabled = False Then gintNoch = gintNoch + 1

		' The button itself is passed as sender because cmdCalc_Click reads the notch from the
		' sender's name.
		cmdCalc_Click(cmdNoti(gintNoch - 1), New System.EventArgs())
		If intMasCk = 0 Then
			txtInput(InputCode.mcintDlen).Focus()
		Else
			txtInput(InputCode.mcintMas).Focus()
		End If

	End Sub

	''' <summary>
	''' Marks the current direction's button with Tag "End" to show it has been applied, then
	''' closes. For type 13 with the supply button visible: if supply has no "End" tag yet, it
	''' switches to supply and returns so that direction can be done. If the two saved notches
	''' differ, it switches to exhaust (mintApplySw 2 suppresses the prompt) and copies the supply
	''' notch into exhaust. It then recalculates and re-enters itself with mintApplySw 1; that inner
	''' call returns early, and the outer call closes.
	''' </summary>
	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click

		If Not ApplyData() Then Exit Sub '引数更新に1つでもｴﾗｰがあればｾｯﾄしない。
		cmdQhi(mintMode).Tag = "End"
		If mintKikiType = 13 And cmdQhi(1).Visible = True Then
			If mintApplySw = 1 Then Exit Sub
			If Trim(cmdQhi(1).Tag) = "" Then
				cmdQhi_Click(cmdSA, New System.EventArgs())
				Exit Sub
			End If
			If mintLH(0) <> mintLH(1) Then
				mintApplySw = 2
				cmdQhi_Click(cmdRA, New System.EventArgs())
				mintLH(0) = mintLH(1)
				mintNoti_On = 1
				' mintMode is 0 here, so this recalculates exhaust using the notch just copied
				' from supply.
				cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
				mintApplySw = 1
				cmdApply_Click(cmdApply, New System.EventArgs())
				mintApplySw = 0
			End If
		End If
		Me.Close()
	End Sub

	Private Sub cmdCalc_0_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalc_0.GotFocus, cmdCalc_1.GotFocus, cmdCalc_2.GotFocus, cmdCalc_3.GotFocus, cmdCalc_4.GotFocus, cmdCalc_5.GotFocus, cmdCalc_6.GotFocus, cmdCalc_7.GotFocus, cmdCalc_8.GotFocus, cmdCalc_9.GotFocus
		mintNoti_On = 1
	End Sub

	''' <summary>
	''' Public so GetData, the duct-type handler and Apply can replay a notch by passing one of the
	''' cmdNoti buttons. The notch comes only from Sender.name, so a sender with any other name
	''' leaves intIdx at 0, the first notch.
	''' </summary>
	Public Sub cmdCalc_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalc_0.Click, cmdCalc_1.Click, cmdCalc_2.Click, cmdCalc_3.Click, cmdCalc_4.Click, cmdCalc_5.Click, cmdCalc_6.Click, cmdCalc_7.Click, cmdCalc_8.Click, cmdCalc_9.Click
		Dim intIdx As Short
		Dim intCount As Short
		Dim choPress, musP1New, musDlenNew, musTeiNew, musVpNew, musP1, musEffectQ, musQhi, musMas, musDlen, musTei, musVp As Single
		Dim intNoch, intRefMatrixIdx, intCalTei, intEfMg, intHeight, SourceCol, SourceRow, intMode As Short
		Dim musQ(50), musP(50) As Single
		Dim musP1Test(6) As Single
		Dim musP1Temp As Single
		Dim musP1Label As Single
		Dim txtChaBai As String
		Dim txtChaText As String

		Select Case Sender.name
			Case "cmdCalc_0"
				intIdx = 0
			Case "cmdCalc_1"
				intIdx = 1
			Case "cmdCalc_2"
				intIdx = 2
			Case "cmdCalc_3"
				intIdx = 3
			Case "cmdCalc_4"
				intIdx = 4
			Case "cmdCalc_5"
				intIdx = 5
			Case "cmdCalc_6"
				intIdx = 6
			Case "cmdCalc_7"
				intIdx = 7
			Case "cmdCalc_8"
				intIdx = 8
			Case "cmdCalc_9"
				intIdx = 9
		End Select
		' SelectNoti and gintNoch are 1-based: cmdCalc_2 gives intIdx 2 and SelectNoti 3. Only
		' buttons up to the cboNotch item count are recoloured, with the chosen one highlighted.
		SelectNoti = intIdx + 1
		gintNoch = SelectNoti
		For intCount = 0 To cboNotch.Items.Count - 1
			If intCount = SelectNoti - 1 Then
				cmdNoti(intCount).BackColor = System.Drawing.Color.LightSalmon
			Else
				cmdNoti(intCount).BackColor = System.Windows.Forms.Control.DefaultBackColor
			End If
		Next intCount
		If mintKikiFlg_N = 0 Then mintKikiFlg_N = GetKikiFlg_N(Trim(lblHinban.Text))

		'-------------------------------------------------------------
		'   入力項目のチェック
		'-------------------------------------------------------------
		musMas = CSngSafty(txtInput(InputCode.mcintMas).Text) 'm
		musP1 = CSngSafty(txtInput(InputCode.mcintP1).Text)
		musDlen = CSngSafty(txtInput(InputCode.mcintDlen).Text) 'm
		musTei = CIntSafty(txtInput(InputCode.mcintDpos).Text)
		choPress = CSngSafty(txtInput(InputCode.mcintq0).Text)

		' Same mode rule as in GetData: IsPaipe_All_In forces supply (1), type 13 and IsTen_In
		' follow the selected direction, and everything else uses exhaust (0).
		If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
			intMode = 1
		ElseIf mintKikiType = 13 Then
			intMode = mintMode
		ElseIf IsTen_In(mintKikiFlg_N) = 1 Then
			intMode = mintMode
		Else
			intMode = 0
		End If

		gintCalcTei = 1
		' Notch 0 sets "H" and keeps q0. Notches 1 and 2 set "M" and "L" and zero choPress. Higher
		' notches keep the previous gstrNoch and the typed q0.
		Select Case intIdx
			Case 0
				gstrNoch = "H"
			Case 1
				gstrNoch = "M"
				choPress = 0
			Case 2
				gstrNoch = "L"
				choPress = 0
		End Select
		mintLH(mintMode) = intIdx

		' intMode is 1 in this case, so the notch is also stored in the supply slot.
		If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
			mintLH(intMode) = intIdx
		End If

		' First pass uses index 0 with choPress; musP1Temp is then reset from the P1 box. The
		' first curve display uses lblP1 as it stood before this calculation.
		Call CalcDuctPipe(0, intMode, choPress, musP1Temp)
		musP1Temp = CSngSafty(txtInput(InputCode.mcintP1).Text)
		Call DisplayPQPipeSpline(0, Trim(lblHinban.Text), intMode, choPress, CSngSafty(lblP1.Text)) 'ライン表示

		' Fills musQ and musP, 51 points each, for the 1-based notch at the current frequency.
		Call GetPqPointSpline(SelectNoti, L_W.Hz, intMode, musQ, musP, lblHinban.Text, musDlenNew, musTeiNew, 1)
		musQhi = CSngSafty(txtCalQ.Text)

		mintNoti_On = 1
		If mintNoti_On = 1 Then
			Call mSpline(musQ, musP)
			' mPQ_Plot returns the flow musEffectQ used as the operating flow. The second
			' CalcDuctPipe pass returns its pressure in musP1Temp, and both are shown with two
			' decimals, so 1.2345 shows as "1.23".
			Call mPQ_Plot(musQ, musP, musEffectQ, musP1New)
			musQhi = musEffectQ

			Call CalcDuctPipe(1, intMode, musQhi, musP1Temp)

			Call DisplayPQPipeSpline(1, Trim(lblHinban.Text), intMode, musQhi, musP1Temp) 'ライン表示

			lblQ1.Text = Format(musQhi, "0.00")
			lblP1.Text = Format(musP1Temp, "0.00")
		Else
			musQhi = 0
			musP1Temp = 0

			Call DisplayPQPipeSpline(1, Trim(lblHinban.Text), intMode, musQhi, musP1Temp) 'ライン表示
			lblQ1.Text = vbNullString
			lblP1.Text = vbNullString
		End If

		Me.Cursor = System.Windows.Forms.Cursors.Default
		mintNoti_On = 0
		' Apply becomes available after any calculation; GetData disables it again only when no
		' saved notch exists.
		cmdApply.Enabled = True
		If mintTestChg = 1 Then Exit Sub
		cmdApply.Focus()
	End Sub

	''' <summary>
	''' Closes without applying the current result.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Switches between exhaust (cmdRA, 0) and supply (cmdSA, 1). Clicking the current direction
	''' does nothing. If a result is showing and the call does not come from Apply (mintApplySw 2),
	''' it asks whether to apply first. Yes runs Apply with mintApplySw 1. It then records the
	''' direction, swaps button colours and reloads through GetData.
	''' </summary>
	Private Sub cmdQhi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRA.Click, cmdSA.Click
		Dim intIdx As Short '"排気", "給気"
		Select Case sender.name
			Case "cmdRA"
				intIdx = 0
			Case "cmdSA"
				intIdx = 1
		End Select

		If mintMode = intIdx Then Exit Sub

		If cmdApply.Enabled = True Then '計算が表示されてる場合
			If mintApplySw <> 2 Then
				If MsgBox("計算結果を適用しますか？" & vbCr & vbLf, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then mintApplySw = 1 : cmdApply_Click(cmdApply, New System.EventArgs()) : mintApplySw = 0
			End If
		End If
		mintMode = intIdx
		Select Case intIdx
			Case 0
				cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
				cmdQhi(1).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
			Case 1
				cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
				cmdQhi(1).BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
		End Select
		' SelectRASA must be set before GetData, which uses it to pick the exhaust or supply ζ
		' column.
		SelectRASA = intIdx
		GetData() 'DBより全データセット

	End Sub

	''' <summary>
	''' Does its setup only on the first activation after Load, while Tag is still "Initialize".
	''' Clearing Tag makes later activations do nothing and lets the duct-type handler run.
	''' </summary>
	Private Sub frmHinPQDuct_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		Dim intIndex As Integer
		Dim sngCount As Short
		Dim strDuctCode(0 To 3) As String 'それぞれ4パラメータ
		Dim strDuct As String
		Dim strType As String
		Dim strDuctSQL As String
		Dim strHinDataA As String
		Dim strHinDataB, strHinDataC As String
		Dim intKikiFlg_N As Integer
		Dim wtype As String

		intIndex = 0
		sngCount = 0
		strDuct = ""

		If Me.Tag = "Initialize" Then
			cmdApply.Enabled = False
			mintZetaHand = 0
			lblKiki.Text = mstrKikiType
			lblHinban.Text = mstrHinban
			strHinDataB = GetMainPN(lblHinban.Text)
			lblFDHinban.Text = mstrFDHinban
			cmdQhi(1).Visible = False
			strHinDataA = ""
			strHinDataA = GetMainPN(mstrHinban)
			' The main part number is quoted with single quotes doubled; only the first matching
			' row's Kokei is used.
			gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & Replace(strHinDataA, "'", "''") & "'"

			gdbRDMst = gcmdMst.ExecuteReader
			If Not gdbRDMst.HasRows Then
				msngKokei = 0
			Else
				While gdbRDMst.Read
					msngKokei = CIntSafty(gdbRDMst.Item("Kokei").ToString) / 1000
					Exit While
				End While
			End If
			gdbRDMst.Close()

			'機器フラグテーブルを参照するため、品番による機器フラグの特定を行う
			intKikiFlg_N = GetKikiFlg_N(strHinDataA)
			gcmdMst.CommandText = "select * from tblKikiFlg " & "WHERE KikiFlg_N=" & intKikiFlg_N & " " & "Order by KikiFlg_N"
			gdbRDMst = gcmdMst.ExecuteReader
			While gdbRDMst.Read
				strDuct = (gdbRDMst.Item("DuctCode").ToString)
				Exit While
			End While
			gdbRDMst.Close()

			' The tests run in order and later ones overwrite earlier ones. For example, a flag
			' that passes both IsKityou_51 and IsTyuukan ends as "F0".
			If strDuct = "" Then
				strDuct = ""
				If IsKityou_51(intKikiFlg_N) = 1 Then strDuct = "D0" '共通ダクト情報を設定
				If IsKityou_53(intKikiFlg_N) = 1 Then strDuct = "D0" '共通ダクト情報を設定
				If IsKityou_52(intKikiFlg_N) = 1 Then strDuct = "F0" '共通ダクト情報を設定
				If IsQhi_All(intKikiFlg_N) = 1 Then strDuct = "Z9"
				If IsPaipe_All(intKikiFlg_N) = 1 Then strDuct = "Z0"
				If IsTyuukan(intKikiFlg_N) = 1 Then strDuct = "F0"
			End If

			' These checks use the caller-supplied mintKikiFlg_N, not the flag looked up above.
			' When the listed cases apply, only the supply button shows and the mode is forced to
			' 1 before any data is read.
			Select Case mintKikiType
				Case 4
					If mintKikiFlg_N = 3 Then
						cmdQhi(0).Visible = False
						cmdQhi(1).Visible = True
						cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
						mintMode = 1
					End If
				Case 5, 10
					If IsTen_In(mintKikiFlg_N) = 1 Then
						cmdQhi(0).Visible = False
						cmdQhi(1).Visible = True
						cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
						mintMode = 1
					End If
				Case 13
					cmdQhi(1).Visible = True
			End Select

			' Index 6 starts with focus in the first box; other types start in the duct length
			' box.
			If mintSyu = 6 Then txtInput(InputCode.mcintMas).Focus()
			If mintSyu <> 6 Then txtInput(InputCode.mcintDlen).Focus()
			SelectRASA = mintMode
			' Tag is cleared before GetData so handlers guarded on "Initialize" run from here on.
			' mstrDuctSyu is emptied so that, if it is still empty afterwards, no saved code was
			' read and strDuct is used instead.
			Me.Tag = ""
			mstrDuctSyu = ""
			GetData() 'DBより値セット
			If mstrDuctSyu = "" Then mstrDuctSyu = strDuct
			' If no code in lstSyurui matches, mintSyu keeps its previous value.
			For intIndex = 0 To cboSyu.Items.Count - 1
				If lstSyurui.Items.Item(intIndex) = mstrDuctSyu Then
					mintSyu = intIndex
					Exit For
				End If
			Next
			cboSyu.SelectedIndex = mintSyu
			' Re-runs the type handler for a non-zero type whose first box is still editable; the
			' string sender is harmless because the handler ignores it.
			If (mintSyu > 0 And txtInput(InputCode.mcintMas).ReadOnly = False) Then cboSyu_SelectedIndexChanged("cboSyu", New System.EventArgs())
		End If
	End Sub

	''' <summary>
	''' Sets the Tag guard before building the control arrays; mintMode starts at exhaust and
	''' Activated may force it to supply.
	''' </summary>
	Private Sub frmHinPQDuct_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Me.Tag = "Initialize"
		Call InitilizeControls()
		mintMode = 0 '排気 0 給気 1

	End Sub

	''' <summary>
	''' Enter and Down rewrite the box through CSngSafty (so "12.50" becomes "12.5") and move to the
	''' next box; from box 3 focus jumps to the first notch button. Up does the same backwards, and
	''' from box 0 it goes to cboSyu.
	''' </summary>
	Private Sub txtInput_KeyDown(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInput_0.KeyDown, txtInput_1.KeyDown, txtInput_2.KeyDown, txtInput_3.KeyDown, txtInput_4.KeyDown

		Dim musTemp As Single
		Dim KeyCode As Short = e.KeyCode
		Dim Shift As Short = e.KeyData \ &H10000
		Dim intNthTextBox As Short
		Select Case Sender.name
			Case "txtInput_0"
				intNthTextBox = 0
			Case "txtInput_1"
				intNthTextBox = 1
			Case "txtInput_2"
				intNthTextBox = 2
			Case "txtInput_3"
				intNthTextBox = 3
			Case "txtInput_4"
				intNthTextBox = 4
		End Select

		Select Case KeyCode
			Case System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.Down
				txtInput(intNthTextBox).Text = CStr(CSngSafty(txtInput(intNthTextBox).Text))
				If intNthTextBox = 3 Then
					cmdNoti(0).Focus()
				Else
					txtInput(intNthTextBox + 1).Focus()
				End If
			Case System.Windows.Forms.Keys.Up
				txtInput(intNthTextBox).Text = CStr(CSngSafty(txtInput(intNthTextBox).Text))
				If intNthTextBox = 0 Then
					cboSyu.Focus()
				Else
					txtInput(intNthTextBox - 1).Focus()
				End If
		End Select

	End Sub

	''' <summary>
	''' Lets through digits, Backspace and '.' only, in the input boxes and in txtZeta. For 'a',
	''' intTemp is 1 and Not False is -1, so 1 And -1 = 1 and the key is swallowed. For '.', Not
	''' True is 0, so 1 And 0 = 0 and the key passes.
	''' </summary>
	Private Sub txtInput_0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInput_0.KeyPress, txtInput_1.KeyPress, txtInput_2.KeyPress, txtInput_3.KeyPress, txtInput_4.KeyPress, txtZeta.KeyPress
		Dim intTemp As Integer
		Dim Index As Short
		intTemp = VB.Asc(e.KeyChar)

		If (e.KeyChar >= "0"c AndAlso "9"c >= e.KeyChar) OrElse e.KeyChar = ControlChars.Back Then
			intTemp = 0
		Else
			intTemp = 1
		End If

		If (intTemp And Not (e.KeyChar = "."c)) Then
			e.Handled = True
		End If
	End Sub

	Private Sub txtInput_0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInput_0.TextChanged, txtInput_1.TextChanged, txtInput_2.TextChanged, txtInput_3.TextChanged, txtInput_4.TextChanged
		Dim Index As Short
		If Me.Tag = "" Then Exit Sub
	End Sub

    Private Sub txtzeta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZeta.TextChanged
        Dim Index As Short
        If Me.Tag = "" Then Exit Sub
    End Sub

	''' <summary>
	''' Loads the saved row for the room selected in frmMain. gintHinbanSw picks the source: 0 uses
	''' flexSelect's current row with its RoomID and RoomIDSub and KikiType 0; 1 uses flexOther with
	''' RoomIDSub 0 and KikiType 1. Every returned row is processed, so the last one wins. A row for
	''' another part number clears the inputs instead of loading them.
	''' </summary>
	Private Sub ReadDuctPipeData()
		Dim strTaskData As String
		Dim intOtherSelect, intSelectRoomId, intSelectRoomIDSub, intKikiType As Short

		strTaskData = ""
		intKikiType = 0 '先に数字を入れておけば通常モード排気(0)を入力する処理を削除しても問題ない
		mintNoti_On = 0
        mintRevSw = -1
		Select Case gintHinbanSw
			Case 0
                intSelectRoomId = CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, SelectTextMatrixIndex.gcintSelectIdx_RoomID))
                intSelectRoomIDSub = CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub))
                intKikiType = 0
			Case 1
                intSelectRoomId = CIntSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, OtherTextMatrixIndex.gcintOtherIdx_RoomID)) 'flexOther
                intSelectRoomIDSub = 0
                intKikiType = 1
		End Select
        txtZeta.Text = ""
        txtZeta.Tag = ""
		gcmd.CommandText = "SELECT * FROM tblDuctPipe " & "WHERE RoomID=" & intSelectRoomId & " " & "AND RoomIDSub = " & intSelectRoomIDSub & ""
		gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & intKikiType & ""
		gdbRD = gcmd.ExecuteReader
		If Not gdbRD.HasRows Then
			'No data
			txtInput(2).Text = "" '冬季評価時ダクト (m)
			txtInput(3).Text = "" '冬季評価時ダクト 曲り数
			txtInput(4).Text = "" 'q0
			lblQ1.Text = "" 'Effect
			cmdQhi(mintMode).Tag = ""
			mintNoti_On = 0
            mintRevSw = 0
		Else
            While gdbRD.Read
                ' A failing statement in the loop is skipped rather than raised, leaving that box
                ' with its earlier text.
                On Error Resume Next
                If Trim(gdbRD.Item("Hinban").ToString) <> Trim(lblHinban.Text) Then
                    txtInput(2).Text = "" '冬季評価時ダクト (m)
                    txtInput(3).Text = "" '冬季評価時ダクト 曲り数
                    txtInput(4).Text = "" 'q0
                    lblQ1.Text = "" 'Effect
                    cmdQhi(mintMode).Tag = ""
                    mintNoti_On = 0
                    mintRevSw = 0
                Else
                    ' Supply mode for type 13 or IsTen_In reads the columns ending in _1; every
                    ' other case reads the plain columns.
                    If (mintKikiType = 13 And mintMode = 1) Or (IsTen_In(mintKikiFlg_N) = 1 And mintMode = 1) Then
                        If Trim(gdbRD.Item("Syu_1").ToString) = "" Then
                            txtInput(2).Text = "" '冬季評価時ダクト (m)
                            txtInput(3).Text = "" '冬季評価時ダクト 曲り数
                        Else
                            mstrDuctSyu = ""
                            On Error Resume Next
                            mstrDuctSyu = (gdbRD.Item("DuctCode_1").ToString)
                            ' Errors are raised normally again from here for the rest of this row.
                            On Error GoTo 0
                            If mstrDuctSyu = "" Then
                                strTaskData = gdbRD.Item("Syu_1").ToString
                                mstrDuctSyu = GetDuctCodeNon(strTaskData)
                            End If

                            ' Codes Y0 to Y3 are replaced with shared codes; in this branch the
                            ' next lines then reload mstrDuctSyu from DuctCode_1 directly.
                            Select Case mstrDuctSyu
                                Case "Y1"
                                    mstrDuctSyu = "W0" '共通ダクト情報を設定
                                Case "Y0"
                                    mstrDuctSyu = "X2" '共通ダクト情報を設定
                                Case "Y2"
                                    mstrDuctSyu = "X3" '共通ダクト情報を設定
                                Case "Y3"
                                    mstrDuctSyu = "X4" '共通ダクト情報を設定
                            End Select

                            cboSyu.Text = gdbRD.Item("Syu_1").ToString
                            mstrDuctSyu = gdbRD.Item("DuctCode_1").ToString
                            txtInput(InputCode.mcintMas).Text = CStr(gdbRD.Item("Mas_1")) 'm '冬季評価時ダクト (m)
                            txtInput(InputCode.mcintP1).Text = CStr(gdbRD.Item("P1_1")) 'm '冬季評価時ダクト (m)
                            txtInput(InputCode.mcintDlen).Text = CStr(gdbRD.Item("Dlen_1")) '冬季評価時ダクト (m)
                            txtInput(InputCode.mcintDpos).Text = CStr(gdbRD.Item("Dpos_1")) '冬季評価時ダクト 曲り数
                            ' Both the q0 box and lblQ1 come from EffectQ, formatted with two
                            ' decimals.
                            txtInput(InputCode.mcintq0).Text = Format(CSngSafty(gdbRD.Item("EffectQ").ToString), "0.00") 'q0
                            lblQ1.Text = Format(CSngSafty(gdbRD.Item("EffectQ").ToString), "0.00") 'Effect
                            If IsDBNull(gdbRD.Item("LH_1")) = False Then mintLH(mintMode) = CIntSafty(gdbRD.Item("LH_1")) Else mintLH(mintMode) = -1

                            '手入力ζの場合はZeta値を読み込む
                            If mintZetaHand = 1 Then
                                txtZeta.Text = CStr(CSngSafty(gdbRD.Item("zetaB1_1").ToString))
                                txtZeta.Tag = CSngSafty(gdbRD.Item("zetaB1_1").ToString)
                            End If
                        End If
                    Else
                        mstrDuctSyu = ""
                        On Error Resume Next
                        mstrDuctSyu = gdbRD.Item("DuctCode").ToString
                        On Error GoTo 0
                        If mstrDuctSyu = "" Then
                            strTaskData = gdbRD.Item("Syu").ToString
                            mstrDuctSyu = GetDuctCodeNon(strTaskData)
                        End If

                        ' Codes Y0 to Y3 are replaced with shared codes, so the lookup in
                        ' Activated finds them in lstSyurui.
                        Select Case mstrDuctSyu
                            Case "Y1"
                                mstrDuctSyu = "W0" '共通ダクト情報を設定
                            Case "Y0"
                                mstrDuctSyu = "X2" '共通ダクト情報を設定
                            Case "Y2"
                                mstrDuctSyu = "X3" '共通ダクト情報を設定
                            Case "Y3"
                                mstrDuctSyu = "X4" '共通ダクト情報を設定
                        End Select
                        cboSyu.Text = gdbRD.Item("Syu").ToString
                        txtInput(InputCode.mcintMas).Text = CStr(gdbRD.Item("Mas")) 'm '冬季評価時ダクト (m)
                        txtInput(InputCode.mcintP1).Text = CStr(gdbRD.Item("P1")) 'm '冬季評価時ダクト (m)
                        txtInput(InputCode.mcintDlen).Text = CStr(gdbRD.Item("Dlen")) '冬季評価時ダクト (m)
                        txtInput(InputCode.mcintDpos).Text = CStr(gdbRD.Item("Dpos")) '冬季評価時ダクト 曲り数
                        txtInput(InputCode.mcintq0).Text = Format(CSngSafty(gdbRD.Item("EffectQ").ToString), "0.00") 'q0
                        lblQ1.Text = Format(CSngSafty(gdbRD.Item("EffectQ").ToString), "0.00") 'Effect
                        If IsDBNull(gdbRD.Item("LH")) = False Then mintLH(mintMode) = CIntSafty(gdbRD.Item("LH").ToString) Else mintLH(mintMode) = -1

                        '手入力ζの場合はZeta値を読み込む
                        If mintZetaHand = 1 Then
                            txtZeta.Text = CStr(CSngSafty(gdbRD.Item("zetaB1").ToString))
                            txtZeta.Tag = CSngSafty(gdbRD.Item("zetaB1").ToString)
                        End If
                    End If
                    mintNoti_On = 1
                    mintRevSw = 1
                End If
                On Error GoTo 0
            End While
        End If
		gdbRD.Close()

	End Sub

	''' <summary>
	''' Writes the current inputs to tblDuctPipe for the selected room. It first finds the highest
	''' room number: the last tblRoom RoomID modulo 1000, raised to any larger RoomID in frmMain's
	''' grid (flexSelect from row 3, flexOther from row 1). A room whose ID is 0 gets that maximum
	''' plus 1, written back to the grid. Example: a last RoomID of 2005 gives 5, and grid IDs 3 and
	''' 7 raise it to 7, so a new room becomes 8.
	''' </summary>
	Private Sub UpdateDuctPipeData(ByRef sngQ As Single, ByRef sngEffect As Single)
		Dim intRecodeKosu, intSelectRoomId, intSelectRoomIDSub, intKikiType, intIdx As Short
		Dim StrSQL1, StrSQL2() As String
		Dim oMyAdapter As System.Data.OleDb.OleDbCommand
		Dim intNewRoomId As Integer '保存できる最大数ｾｯﾄ用


		'========================================
		'ROOMIDの空き検索
		'========================================
        intNewRoomId = 0

        gcmd.CommandText = "SELECT * FROM tblRoom ORDER BY RoomID ASC;"

        gdbRD = gcmd.ExecuteReader
        If Not gdbRD.HasRows Then
            intNewRoomId = 0
        Else
            While gdbRD.Read
                intNewRoomId = CIntSafty(gdbRD.Item("RoomID")) Mod 1000
            End While
        End If
        gdbRD.Close()

        Select Case gintHinbanSw
            Case 0
                For intIdx = 3 To frmMain.flexSelect.Rows.Count - 1
                    intSelectRoomId = CIntSafty(frmMain.flexSelect.Item(intIdx, SelectTextMatrixIndex.gcintSelectIdx_RoomID))
                    If intSelectRoomId < intNewRoomId Then
                    Else
                        intNewRoomId = intSelectRoomId
                    End If

                Next
            Case 1
                For intIdx = 1 To frmMain.flexOther.Rows.Count - 1
                    intSelectRoomId = CIntSafty(frmMain.flexOther.Item(intIdx, OtherTextMatrixIndex.gcintOtherIdx_RoomID))
                    If intSelectRoomId < intNewRoomId Then
                    Else
                        intNewRoomId = intSelectRoomId
                    End If

                Next
        End Select


        '========================================
        '次のmaxのroomidをｾｯﾄして再読み込み
        '========================================
        Select Case gintHinbanSw
            Case 0
                intSelectRoomId = CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, SelectTextMatrixIndex.gcintSelectIdx_RoomID))
                intSelectRoomIDSub = CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub))
                intKikiType = 0
            Case 1
                intSelectRoomId = CIntSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, OtherTextMatrixIndex.gcintOtherIdx_RoomID)) 'flexOther
                intSelectRoomIDSub = 0
                intKikiType = 1
        End Select
		If intSelectRoomId = 0 Then
			intNewRoomId = intNewRoomId + 1
			Select Case gintHinbanSw
				Case 0
					Call frmMain.flexSelect.SetData(frmMain.flexSelect.Row, SelectTextMatrixIndex.gcintSelectIdx_RoomID, CStr(intNewRoomId))
				Case 1
					Call frmMain.flexOther.SetData(frmMain.flexOther.Row, OtherTextMatrixIndex.gcintOtherIdx_RoomID, CStr(intNewRoomId))
					intSelectRoomIDSub = 0
			End Select
			intSelectRoomId = CIntSafty(CStr(intNewRoomId))
		End If

		' Type 13 and IsTen_In rows hold both directions, so a row is only inserted when missing,
		' keeping the other direction's columns. Other types delete and re-insert so no earlier
		' values remain.
		If mintKikiType = 13 Or IsTen_In(mintKikiFlg_N) = 1 Then
			gcmd.CommandText = "SELECT * FROM tblDuctPipe " & "WHERE RoomID=" & intSelectRoomId & " " & "AND RoomIDSub = " & intSelectRoomIDSub & ""
			gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & intKikiType & ""
			gdbRD = gcmd.ExecuteReader
			If Not gdbRD.HasRows Then 'なければInsertを実行
				intRecodeKosu = 1
			Else
				intRecodeKosu = 0
			End If
			gdbRD.Close()

			' Error handling stays off until the end of the method, so a failed insert or update
			' is passed over silently.
			On Error Resume Next '   新規作成時にエラー無視
			If intRecodeKosu = 1 Then '新規レコード作成
				gcmd.CommandText = "INSERT INTO tblDuctPipe (RoomID,RoomIDSub,KikiType) " & "VALUES (" & intSelectRoomId & "," & intSelectRoomIDSub & "," & intKikiType & ")"
				intRecodeKosu = gcmd.ExecuteNonQuery()
			End If

		Else
			gcmd.CommandText = "DELETE FROM tblDuctPipe " & "WHERE RoomID=" & intSelectRoomId & " " & "AND RoomIDSub = " & intSelectRoomIDSub & ""
			gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & intKikiType & ""
			intRecodeKosu = gcmd.ExecuteNonQuery()
			On Error Resume Next '   新規作成時にエラー無視
			gcmd.CommandText = "INSERT INTO tblDuctPipe (RoomID,RoomIDSub,KikiType) " & "VALUES (" & intSelectRoomId & "," & intSelectRoomIDSub & "," & intKikiType & ")"
			intRecodeKosu = gcmd.ExecuteNonQuery()
		End If


		' The UPDATE text is built piece by piece, with each piece ending in a comma; Q0 is added
		' last without one. HinbanB1 is written only when a hood part number is shown.
		gcmd.CommandText = "UPDATE tblDuctPipe SET " & "Hinban ='" & Replace(Trim(lblHinban.Text), "'", "''") & "',"
		If Trim(lblFDHinban.Text) <> "" Then gcmd.CommandText = gcmd.CommandText & " " & "HinbanB1 ='" & Replace(Trim(lblFDHinban.Text), "'", "''") & "',"
		gcmd.CommandText = gcmd.CommandText & " " & "KikiFlg =" & mintKikiType & ","

        If (mintKikiType = 13 And mintMode = 1) Or (IsTen_In(mintKikiFlg_N) = 1 And mintMode = 1) Then
            gcmd.CommandText = gcmd.CommandText & " Syu_1 ='" & Replace(Trim(cboSyu.Text), "'", "''") & "',"
            gcmd.CommandText = gcmd.CommandText & " Mas_1 =" & CStr(CSngSafty(txtInput(InputCode.mcintMas).Text)) & "," '冬季評価時ダクト (m)
            gcmd.CommandText = gcmd.CommandText & " P1_1 =" & CStr(CSngSafty(txtInput(InputCode.mcintP1).Text)) & "," '冬季評価時ダクト (m)
            gcmd.CommandText = gcmd.CommandText & " Dlen_1 =" & CStr(CSngSafty(txtInput(InputCode.mcintDlen).Text)) & "," '冬季評価時ダクト (m)
            gcmd.CommandText = gcmd.CommandText & " Dpos_1 =" & CIntSafty(txtInput(InputCode.mcintDpos).Text) & "," '冬季評価時ダクト 曲り数
            ' The supply branch always stores the supply notch, mintLH(1).
            gcmd.CommandText = gcmd.CommandText & " LH_1 =" & mintLH(1) & ","
            gcmd.CommandText = gcmd.CommandText & " Effect_1 =" & sngEffect & ","
            gcmd.CommandText = gcmd.CommandText & " DuctCode_1 ='" & Replace(Trim(mstrDuctSyu), "'", "''") & "',"
            If mintZetaHand = 1 Then
                gcmd.CommandText = gcmd.CommandText & " zetaB1_1 =" & CStr(CSngSafty(txtZeta.Text)) & ","
            Else
                gcmd.CommandText = gcmd.CommandText & " zetaB1_1 =0,"
            End If
        Else
            gcmd.CommandText = gcmd.CommandText & " Syu ='" & Replace(Trim(cboSyu.Text), "'", "''") & "',"
            gcmd.CommandText = gcmd.CommandText & " Mas =" & CStr(CSngSafty(txtInput(InputCode.mcintMas).Text)) & "," '冬季評価時ダクト (m)
            gcmd.CommandText = gcmd.CommandText & " P1 =" & CStr(CSngSafty(txtInput(InputCode.mcintP1).Text)) & "," '冬季評価時ダクト (m)
            gcmd.CommandText = gcmd.CommandText & " Dlen =" & CStr(CSngSafty(txtInput(InputCode.mcintDlen).Text)) & "," '冬季評価時ダクト (m)
            gcmd.CommandText = gcmd.CommandText & " Dpos =" & CIntSafty(txtInput(InputCode.mcintDpos).Text) & "," '冬季評価時ダクト 曲り数
            ' Pipe types calculate in supply mode, so their notch comes from slot 1 even though
            ' the plain columns are written.
            If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
                gcmd.CommandText = gcmd.CommandText & " LH =" & mintLH(1) & ","
            Else
                gcmd.CommandText = gcmd.CommandText & " LH =" & mintLH(0) & ","
            End If
            gcmd.CommandText = gcmd.CommandText & " Effect =" & sngEffect & ","
            gcmd.CommandText = gcmd.CommandText & " DuctCode ='" & Replace(Trim(mstrDuctSyu), "'", "''") & "',"
            If mintZetaHand = 1 Then
                gcmd.CommandText = gcmd.CommandText & " zetaB1 =" & CStr(CSngSafty(txtZeta.Text)) & ","
            Else
                gcmd.CommandText = gcmd.CommandText & " zetaB1 =0,"
            End If
        End If

        ' EffectQ0 & EffectQ1 の設定
        If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
            ' 別手配パイプ(冷媒配管など)
            gcmd.CommandText = gcmd.CommandText & " EffectQ0 =0,"
            gcmd.CommandText = gcmd.CommandText & " EffectQ1 =" & CStr(CSngSafty(lblQ1.Text)) & ","
        Else
            If mintKikiType = 13 Then
                If mintMode = 0 Then
                    ' SA or RA
                    gcmd.CommandText = gcmd.CommandText & " EffectQ0 =" & CStr(CSngSafty(lblQ1.Text)) & ","
                Else
                    gcmd.CommandText = gcmd.CommandText & " EffectQ1 =" & CStr(CSngSafty(lblQ1.Text)) & ","
                End If
            Else
                If IsTen_In(mintKikiFlg_N) = 1 Then
                    If mintMode = 0 Then
                        ' SA or RA
                        gcmd.CommandText = gcmd.CommandText & " EffectQ0 =" & CStr(CSngSafty(lblQ1.Text)) & ","
                    Else
                        gcmd.CommandText = gcmd.CommandText & " EffectQ1 =" & CStr(CSngSafty(lblQ1.Text)) & ","
                    End If
                Else
                    gcmd.CommandText = gcmd.CommandText & " EffectQ0 =" & CStr(CSngSafty(lblQ1.Text)) & ","
                    gcmd.CommandText = gcmd.CommandText & " EffectQ1 =0,"
                End If
            End If
        End If

     ' Pipe types store lblQ1 in EffectQ. IsTen_In in supply mode leaves EffectQ unchanged. Every
     ' other case stores sngQ.
     If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
        gcmd.CommandText = gcmd.CommandText & " EffectQ =" & CStr(CSngSafty(lblQ1.Text)) & ","
     Else
         If IsTen_In(mintKikiFlg_N) = 1 Then
             If mintMode = 0 Then
                 gcmd.CommandText = gcmd.CommandText & " EffectQ =" & sngQ & ","
             End If
         Else
             gcmd.CommandText = gcmd.CommandText & " EffectQ =" & sngQ & ","
         End If

     End If
     gcmd.CommandText = gcmd.CommandText & " Q0 =" & CStr(CSngSafty(lblQ1.Text))
     gcmd.CommandText = gcmd.CommandText & " WHERE RoomID=" & intSelectRoomId & " " & "AND RoomIDSub = " & intSelectRoomIDSub & "" _
         & " AND KikiType = " & intKikiType & ""
     intRecodeKosu = gcmd.ExecuteNonQuery()

		On Error GoTo 0

	End Sub

	''' <summary>
	''' Reloads everything for the current direction and replays the saved notch. chkZetaHand must
	''' run first, because ReadDuctPipeData loads ζ only when mintZetaHand is 1 and GetZeta prefers
	''' the typed value. A saved notch of -1 clears the result column and disables Apply instead of
	''' calculating.
	''' </summary>
	Public Sub GetData()
		Dim intIdx As Integer
		Dim sngQ As Single
		Dim strHinban, strDummy, StrSQL2(), StrSQL3(), strNum As String
		Dim strHin As String

        Dim intRecodeKosu, intMode, intZ_N As Short

        chkZetaHand(Trim(lblFDHinban.Text)) '手入力ZETA判断
        ReadDuctPipeData()


        strDummy = lblHinban.Text
        strHin = GetMainPN_D(strDummy)
        strHinban = GetMainPN(strDummy)
		intZ_N = 0
		Call DisplayPrePQ_NonDuct((strHinban), intZ_N)
		' With cmdRA disabled, only supply applies, so the supply ζ is used.
		If cmdRA.Enabled = False And SelectRASA = 0 Then SelectRASA = 1
        ' The ζ goes to txtZeta when typed by hand, otherwise to lblP.
        sngQ = GetZeta(Trim(lblFDHinban.Text), SelectRASA)
        If mintZetaHand = 1 Then
            txtZeta.Text = CStr(sngQ)
        Else
            lblP.Text = sngQ
        End If
        Call DisplayPQPipeNew(GetMainPN(strDummy))
        If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
            intMode = 1
        Else

			If mintKikiType = 13 Then
				' In single-line If form, both statements after Else run, so supply mode for type
				' 13 also copies the exhaust notch into the supply slot.
				If mintMode = 0 Then intMode = 0 Else intMode = 1 : mintLH(1) = mintLH(0)
			Else
				If IsTen_In(mintKikiFlg_N) = 1 Then
					If mintMode = 0 Then intMode = 0 Else intMode = 1
				Else
					intMode = 0
				End If
			End If
		End If
		gstrNoch = "H"

        ' An empty or zero q0 sets gintCalcTei to 0 for the curve drawn below; cmdCalc_Click sets
        ' it back to 1 for its own calculation.
        If CSngSafty(txtInput(InputCode.mcintq0).Text) = 0 Then gintCalcTei = 0 Else gintCalcTei = 1
        If Trim(lblHinban.Text) <> "" Then
            strHin = lblHinban.Text
            strHin = GetMainPN(lblHinban.Text)

            intZ_N = 1
            Call DisplayPQPipeSpline(intZ_N, Trim(lblHinban.Text), intMode, CSngSafty(txtInput(InputCode.mcintq0).Text), CSngSafty(lblP1.Text))
        End If

        If mintLH(mintMode) = -1 Then
            '全てをクリア
            For intIdx = 0 To flexDuctCalc.Rows.Count - 1
                Call flexDuctCalc.SetData(intIdx, 2, "")
            Next
            cmdApply.Enabled = False
            Exit Sub
        End If

        ' Carries the reader's result into mintNoti_On before the notch is replayed.
        If mintRevSw = 0 Then
            mintNoti_On = 0
        Else
            mintNoti_On = 1
        End If

        Call cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
        cmdApply.Enabled = True
    End Sub

	''' <summary>
	''' Turns on hand-entered ζ when the hood part's flag is 143400, 130900 or 151000; any other
	''' flag, including 0, jumps past the line that sets intZetaChk to 1. When it is on, txtZeta is
	''' shown in place of lblP.
	''' </summary>
	Public Sub chkZetaHand(ByVal strHinban As String)
		Dim intZetaChk As Integer

		Select Case GetKikiFlg_N(strHinban)
			Case 143400, 130900 '穴
			Case 151000 '穴
			Case Else
				intZetaChk = 0
				GoTo loopout
		End Select

		intZetaChk = 1

loopout:

		If intZetaChk = 1 Then
			mintZetaHand = 1
			lblP.Visible = False
			txtZeta.Visible = True
		Else
			mintZetaHand = 0
			lblP.Visible = True
			txtZeta.Visible = False
		End If

	End Sub

	''' <summary>
	''' Returns ζ for the hood part. A non-zero typed value is used when hand entry is on; a typed 0
	''' falls through to the table. Otherwise it takes the first tbl_hood row ordered by duct and
	''' part number, using zetaEA when intSA is 0 and zetaOA for any other value. It returns 0 when
	''' no row matches.
	''' </summary>
	Private Function GetZeta(ByVal strHinban As String, ByVal intSA As Short) As Single
		Dim intIdx, intKikiFlg_N, intCount As Short

		GetZeta = 0
		intKikiFlg_N = 0
		intCount = 0
		intIdx = 0

        '手入力Zetaの値があればそれ優先
        If mintZetaHand = 1 Then
            GetZeta = CSngSafty(txtZeta.Text)
            If GetZeta <> 0 Then Exit Function
        End If


        gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H='" & Replace(strHinban, "'", "''") & "' Order by duct,Hinban_H"
        gdbRDMst = gcmdMst.ExecuteReader
        While gdbRDMst.Read
            If intSA = 0 Then
                GetZeta = CSng(gdbRDMst.Item("zetaEA")) '排気ζ値
            Else
                GetZeta = CSng(gdbRDMst.Item("zetaOA")) '給気ζ値
            End If
            Exit While
        End While
        gdbRDMst.Close()

    End Function

End Class
