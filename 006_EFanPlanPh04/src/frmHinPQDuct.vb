' Lets the user size the duct run of one selected device. A duct type chosen in cboSyu fills λ and
' ζ, the user enters the remaining inputs, and a notch button (cmdCalc_Click) works out an
' operating flow and pressure, shown in lblQ1, lblP1 and the flexDuctCalc grid. The form has two
' modes in mintMode, 0 for the RA button and 1 for the SA button, and keeps one notch index per
' mode in mintLH. Load tags the form "Initialize"; the first Activated reads the master tables and
' the saved tblDuctPipe row through GetData, then clears the tag so the change handlers begin
' recalculating. Apply validates the inputs, saves through UpdateDuctPipeData, copies flows and
' the notch into frmHinban and closes; Cancel only clears frmHinban.txtNoch.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid

Friend Class frmHinPQDuct
	Inherits System.Windows.Forms.Form

	Public mstrType As String
	Dim mfrmParent As System.Windows.Forms.Form

	Public mstrKikiType As String
	Public mintKikiType As Short
	Public mintKikiFlg_N As Integer
	Dim mintSenSw As Short
	Public mstrHinban As String
	Public mstrFDHinban As String
	''' <summary>
	''' Index of the chosen duct type in cboSyu and lstSyurui. It is set by the combo handler only
	''' after chkDuctHin accepts the type, and by the first Activated, where it keeps its previous
	''' value if no list entry matches mstrDuctSyu.
	''' </summary>
	Dim mintSyu As Short
	Public mintMode As Short
	''' <summary>
	''' Notch index (0-based, into cmdNoti) per mode: element 0 for RA, element 1 for SA.
	''' ReadDuctPipeData sets -1 when the stored LH is null, and GetData treats that as nothing
	''' calculated. Any other value must lie in 0 to 9 because it indexes cmdNoti.
	''' </summary>
	Public mintLH(1) As Short
	''' <summary>
	''' 0 normally. 1 while a nested cmdApply_Click runs, so it stops before closing the form. 2
	''' while cmdApply_Click switches modes itself, so cmdQhi_Click skips its confirmation prompt.
	''' </summary>
	Dim mintApplySw As Short
	''' <summary>
	''' Device size read from MstHinS0New.Kokei divided by 1000, e.g. 150 becomes 0.15, or 0 when
	''' the part is not found. The combo handler multiplies it back by 1000 for chkDuctHin.
	''' </summary>
	Dim msngKokei As Single
	''' <summary>
	''' Duct code of the selected type, matched against lstSyurui, which the code reads at the same
	''' index as cboSyu's items.
	''' </summary>
	Public mstrDuctSyu As String
	''' <summary>
	''' Only elements 0 to 4 are assigned, in InitilizeControls; the InputCode values name those
	''' five positions.
	''' </summary>
	Public txtInput(5) As System.Windows.Forms.TextBox
	Public cmdQhi(2) As System.Windows.Forms.Button
	Public cmdNoti(9) As System.Windows.Forms.Button
	''' <summary>
	''' 1 makes the next cmdCalc_Click run the full curve and operating-point calculation; 0 makes
	''' it blank lblQ1 and lblP1. cmdCalc_Click resets it to 0 on exit, so callers set it just
	''' before each call.
	''' </summary>
	Public mintNoti_On As Short

	''' <summary>
	''' Positions in txtInput. Position 0 receives λ and position 1 receives ζ from the duct-type
	''' lookup. Position 2 is the duct length, position 3 is read as an integer with CIntSafty, and
	''' position 4 holds a flow value.
	''' </summary>
	Public Enum InputCode
		mcintMas = 0
		mcintP1
		mcintDlen
		mcintDpos
		mcintq0
	End Enum

	''' <summary>
	''' -1 while ReadDuctPipeData is loading, 0 when no saved row for this part was found, 1 when
	''' one was loaded. TextChanged recalculates only when it is not -1, so the loader's own writes
	''' to txtInput do not trigger cmdCalc_Click.
	''' </summary>
	Public mintRevSw As Short
	''' <summary>
	''' Set to 1 when chkZetaHand matches one of its listed KikiFlg_N values. In that case txtZeta
	''' replaces lblP, and its value is validated in Apply, stored, and preferred by GetZeta.
	''' </summary>
	Public mintZetaHand As Short = 0
	'試験中
	Private mintTestChg As Short = 0

	''' <summary>
	''' Called once from Load while Tag is "Initialize". It fills the control arrays that every
	''' other handler indexes, so it must run before anything touches txtInput, cmdQhi or cmdNoti.
	''' </summary>
	Public Sub InitilizeControls()
		txtInput(0) = txtInput_0
		txtInput(1) = txtInput_1
		txtInput(2) = txtInput_2
		txtInput(3) = txtInput_3
		txtInput(4) = txtInput_4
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

		Dim intDaisu As Single
		Dim sngQ As Single
		Dim sngQs As Single

		Dim strK As String

		strK = ""
		sngQs = 0  '基準風量(m/s)
		sngQ = 0  '機器風量(m3/h)
		intDaisu = 0  '台数

		'ダクト種類ヘッダーフォーマットセット
		Call setDuctSyurui(L_W.PlanGroupNo, cboSyu, lstSyurui)

		' cboSyu and lstSyurui have just been filled by setDuctSyurui for the plan group; only the
		' text of item 0 is replaced, and the matching lstSyurui entry is left as it is.
		cboSyu.Items.Item(0) = "その他(λ、ζ値を直接入力)"

		txtInput(InputCode.mcintMas).Enabled = True
		txtInput(InputCode.mcintP1).Enabled = True
		txtInput(InputCode.mcintMas).MaxLength = 5
		txtInput(InputCode.mcintP1).MaxLength = 5
		txtInput(InputCode.mcintDlen).MaxLength = 7
		txtInput(InputCode.mcintDpos).MaxLength = 2
		txtInput(InputCode.mcintq0).MaxLength = 6

		' Rows 0 to 8 describe the primary duct and rows 9 to 14 the outdoor terminal, with row 15
		' summing (ｲ) and (ﾛ). Columns 0 and 1 hold labels and column 2 holds values, which
		' GetData blanks when no notch is stored. By the row-8 formula, λ 0.02, L 10, D 0.1, ζB
		' 0.3, two bends, Pv 10 and Q equal to Qs give (0.02×10/0.1+0.3×2)×10 = 26.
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
			.SelectionMode = SelectionModeEnum.Row
			.FocusRect = FocusRectEnum.None

			.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
			.Cols(0).AllowMerging = True
			.Cols(1).AllowMerging = True
		End With

		' txtZeta sits in lblP's place; chkZetaHand shows one or the other.
		With txtZeta
			.Left = lblP.Left
			.Visible = False
			.ImeMode = System.Windows.Forms.ImeMode.Off
		End With

		' The standard-list checkbox appears only in eco mode 1. It is disabled when the plan
		' group is already 1, which is the group it switches to.
		With chkKikiListPes
			.Checked = False
			If gIni.intEcoMode = 1 Then
				.Visible = True
				If L_W.PlanGroupNo = 1 Then
					.Enabled = False
				Else
					.Enabled = True
				End If
			Else
				.Visible = False
			End If
		End With
	End Sub


	''' <summary>
	''' Works out the effective flow to store and display from lblQ1 (one unit) and the unit count
	''' in frmHinban.lblDaisu, plus GetEffect for device type 13. Example, type 13 in mode 0: lblQ1
	''' 12.50, two units and effect 0.8 give 12.5×2×0.8 = 20.00. Pipe devices, and Ten_In devices in
	''' mode 1, get 0 with effect 1. It then saves through UpdateDuctPipeData and routes the raw
	''' flow (lblQ1 times units) to frmHinban's labels. It returns True on every path.
	''' </summary>
	Private Function ApplyData() As Boolean
		Dim intDaisu As Short
		Dim strHinban As String
		Dim intHz As Short
		Dim sngEffect As Single
		Dim sngQ As Single
		intDaisu = CIntSafty(frmHinban.lblDaisu.Text)
		strHinban = GetMainPN(lblHinban.Text)
		intHz = L_W.Hz

		If mintKikiType = 13 Then
			strHinban = frmHinban.lblHinbanPN.Text
			sngEffect = GetEffect(strHinban, 0)
			'ダクト接続は有効風量が強制的に0になるから
			If mintMode = 0 Then
				' Format yields a string, which Option Strict Off converts back to Single, so sngQ
				' ends up rounded to two decimals.
				sngQ = Format(CSngSafty(lblQ1.Text) * intDaisu * sngEffect, "0.00")
			Else
				sngQ = 0
			End If
		Else
			If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
				sngQ = 0
				sngEffect = 1
			Else
				If IsTen_In(mintKikiFlg_N) = 1 And mintMode = 1 Then
					sngQ = 0
					sngEffect = 1
				Else
					sngQ = CSngSafty(lblQ1.Text) * intDaisu
					sngEffect = 1
				End If
			End If
		End If

		Call UpdateDuctPipeData(sngQ, sngEffect)

		' Pipe devices, and Ten_In devices in mode 1, show the raw flow as inflow and zero the
		' other two labels. Type 13 in mode 1 updates only lblQIn, leaving lblQOut and lblQ as the
		' mode-0 apply set them. Every other case shows raw outflow and effective flow and zeroes
		' inflow.
		If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
			'配管の場合
			frmHinban.lblQOut.Text = "0.00"
			frmHinban.lblQ.Text = "0.00"
			frmHinban.lblQIn.Text = Format(CSngSafty(lblQ1.Text) * intDaisu, "0.00")
		ElseIf mintKikiType = 13 Then
			'ダクト接続の場合
			If mintMode = 0 Then
				frmHinban.lblQOut.Text = Format(CSngSafty(lblQ1.Text) * intDaisu, "0.00")
				frmHinban.lblQ.Text = Format(sngQ, "0.00")
			Else
				frmHinban.lblQIn.Text = Format(CSngSafty(lblQ1.Text) * intDaisu, "0.00")

			End If
		Else
			If IsTen_In(mintKikiFlg_N) = 1 And mintMode = 1 Then
				'給気
				frmHinban.lblQOut.Text = "0.00"
				frmHinban.lblQ.Text = "0.00"
				frmHinban.lblQIn.Text = Format(CSngSafty(lblQ1.Text) * intDaisu, "0.00")
			Else
				'強制的に戻す
				frmHinban.lblQOut.Text = Format(CSngSafty(lblQ1.Text) * intDaisu, "0.00")
				frmHinban.lblQ.Text = Format(sngQ, "0.00")
				frmHinban.lblQIn.Text = "0.00"

			End If
		End If

		' gstrNoch is the notch letter left by the last cmdCalc_Click. When cmdNoti(0) still
		' carries the 計算開始 caption, the notch text is cleared instead.
		frmHinban.txtNoch.Text = gstrNoch
		If cmdNoti(0).Text = "計算開始" Then
			frmHinban.txtNoch.Text = ""
		End If

		frmHinban.lblDuct.Visible = True
		frmHinban.cmdDuctDel.Visible = True
		frmHinban.lblDuct.Tag = mintGrilleCnt

		Return True

	End Function


	''' <summary>
	''' Returns at once while the form is initialising. Otherwise it checks the chosen type against
	''' the device size with chkDuctHin; on rejection it shows strKanLen and keeps the previous
	''' mintSyu and mstrDuctSyu. On acceptance it looks up ζ and λ with GetDuctMas, fills the first
	''' two inputs, locks or unlocks them, and recalculates with the stored notch.
	''' </summary>
	Private Sub cboSyu_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSyu.SelectedIndexChanged
		Dim strDType As String
		Dim sngKa As Single
		Dim sngMas As Single
		Dim sngLambda As Single
		Dim intSty As Short
		Dim intKokei As Short

		intSty = cboSyu.SelectedIndex
		strDType = lstSyurui.Items(intSty)

		sngKa = msngKokei
		sngMas = 0
		sngLambda = 0
		Dim strKanLen As String
		Dim intGetMas As Short

		intGetMas = 0
		If Me.Tag = "Initialize" Then
			Exit Sub
		End If

		'形状チェック②
		strKanLen = ""
		' msngKokei was stored as Kokei/1000, so this restores the integer, e.g. 0.15 × 1000 =
		' 150; CShort rounds away any single-precision residue.
		intKokei = CShort(sngKa * 1000)
		If Not chkDuctHin(strDType, intKokei, strKanLen) Then
			MsgBox(strKanLen, MsgBoxStyle.Information, "ﾀﾞｸﾄ種類選択")
		Else
			mintSyu = cboSyu.SelectedIndex
			mstrDuctSyu = lstSyurui.Items(mintSyu)

			'基準風量の取得
			Call GetDuctMas(strDType, sngKa, sngMas, sngLambda)

			' A λ of 0 from GetDuctMas leaves both fields editable for direct entry and sends
			' focus to txtInput(0). Otherwise the fields become read-only and focus goes to the
			' length box.
			If sngLambda = 0 Then
				intGetMas = 1
			End If

			txtInput(0).Text = CStr(sngLambda)
			txtInput(1).Text = CStr(sngMas)
			'20220613
			If intGetMas = 0 Then
				txtInput(0).ReadOnly = True
				txtInput(1).ReadOnly = True
			Else
				txtInput(0).ReadOnly = False
				txtInput(1).ReadOnly = False
			End If

			' gintNoch is 1-based and cmdNoti is 0-based. When the stored notch's button is
			' disabled, the next button is used, if there is one.
			If gintNoch = 0 Then
				gintNoch = 1
			End If

			' Example: a stored notch of 3 with cmdNoti(2) disabled becomes 4, and cmdNoti(3) is
			' clicked. Only one step is taken, and nothing moves when gintNoch already equals 10.
			If cmdNoti(gintNoch - 1).Enabled = False AndAlso gintNoch < cmdNoti.Length Then
				gintNoch = gintNoch + 1
			End If
			' The recalculation uses whatever mintNoti_On holds at this moment; when it is 0, the
			' result labels are blanked rather than filled.
			Call cmdCalc_Click(cmdNoti(gintNoch - 1), New System.EventArgs())


			If intGetMas = 0 Then
				txtInput(2).Focus()
			Else
				txtInput(0).Focus()
			End If
		End If

	End Sub

	''' <summary>
	''' Checks run in this order: λ, ζ, a calculated flow in lblQ1, then the hood value when ζ is
	''' hand-entered. The first failure shows a message, focuses the field and returns without
	''' saving.
	''' </summary>
	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
		Dim mesg As String
		mesg = ""

		If CSngSafty(txtInput(0).Text) = 0 Then
			mesg = "ダクトのλ値が設定されていません。" + vbCrLf + "ダクト種類を選択しなおしてください。"
			MsgBox(mesg, MsgBoxStyle.Information, "ダクト計算")
			txtInput(0).Focus()
			Exit Sub
		End If

		If CSngSafty(txtInput(1).Text) = 0 Then
			mesg = "ダクトの損失係数ζ が設定されていません。" + vbCrLf + "ダクト種類を選択しなおしてください。"
			MsgBox(mesg, MsgBoxStyle.Information, "ダクト計算")
			txtInput(1).Focus()
			Exit Sub
		End If

		' A zero flow means no notch result is showing, so focus goes to the current mode's notch
		' button.
		If CSngSafty(lblQ1.Text) = 0 Then
			mesg = "ノッチボタンを押してください。" + vbCrLf + "　ダクト計算がされていません。"
			MsgBox(mesg, MsgBoxStyle.Information, "ダクト計算")
			cmdNoti(mintLH(mintMode)).Focus()
			Exit Sub
		End If

		If mintZetaHand = 1 Then
			Dim sngZeta As Single
			sngZeta = CSngSafty(txtZeta.Text)
			' Both bounds are exclusive: 0 and 99 are rejected, while 98.9 is accepted.
			If sngZeta > 0 And sngZeta < 99 Then
			Else
				MsgBox("フード ζ 値を確認してください。" + vbCrLf + "　0 < 「ζ値」 < 99　の値をセットしてください。", MsgBoxStyle.Information, "ζ 値確認")
				txtZeta.Focus()
				Exit Sub
			End If
		End If

		' O/A時febaのとき、排気口0 は、デフォルトRAでさせるため
		'***20090213追加
		If ApplyData() = False Then
			Exit Sub
		End If
		'***End
		cmdQhi(mintMode).Tag = "End"
		'＊入力ちゃんとしてた時、アプリケーションタイトルがでてる状態!?
		If mintKikiType = 13 And cmdQhi(1).Visible = True Then
			Do
				' A nested apply started with mintApplySw 1 stops here, leaving the grid reset and
				' Me.Close to the outer call.
				If mintApplySw = 1 Then Exit Sub
				If Trim(CStr(cmdQhi(1).Tag)) = "" Then
					Call cmdQhi_Click(cmdSA, New System.EventArgs())
					Exit Sub
				Else
					If Not mintLH(0) = mintLH(1) Then
						mintApplySw = 2
						Call cmdQhi_Click(cmdRA, New System.EventArgs())

						mintLH(0) = mintLH(1)
						mintNoti_On = 1
						Call cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
						mintApplySw = 1
						Call cmdApply_Click(cmdApply, New System.EventArgs())

						mintApplySw = 0
					End If
				End If
				Exit Do
			Loop
		End If
		' Shrinking to one row and growing back to two leaves one freshly created row after row 0.
		With frmHinban.flexHinban
			.Rows.Count = 1
			.Rows.Count = 2
		End With

		' mintLH is 0-based and the label is 1-based: index 2 shows as 3.
		frmHinban.lblDuctSelectNotch.Text = CStr(mintLH(mintMode) + 1)
		frmHinban.lblDuctNotchType.Text = cmdNoti(mintLH(mintMode)).Text

		frmHinban.lblQOut.ForeColor = System.Drawing.Color.Blue
		frmHinban.lblQ.ForeColor = System.Drawing.Color.Blue
		frmHinban.lblQIn.ForeColor = System.Drawing.Color.Blue

		Me.Close()
	End Sub

	''' <summary>
	''' Focusing a notch button, by keyboard or mouse, arms the full calculation for the click that
	''' follows.
	''' </summary>
	Private Sub cmdCalc_0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCalc_0.GotFocus, cmdCalc_1.GotFocus, cmdCalc_2.GotFocus, cmdCalc_3.GotFocus, cmdCalc_4.GotFocus, cmdCalc_5.GotFocus, cmdCalc_6.GotFocus, cmdCalc_7.GotFocus, cmdCalc_8.GotFocus, cmdCalc_9.GotFocus
		mintNoti_On = 1
	End Sub

	''' <summary>
	''' Recalculates for one notch. It stores the notch in SelectNoti and gintNoch (1-based) and in
	''' mintLH(mintMode) (0-based), highlights the button, and runs CalcDuctPipe and the spline
	''' display on the current inputs. If mintNoti_On is 1, it then derives the operating flow from
	''' the notch's curve points and shows flow and pressure. Other handlers call it directly with a
	''' cmdNoti element as Sender, so the button's name is what selects the notch.
	''' </summary>
	Public Sub cmdCalc_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdCalc_0.Click, cmdCalc_1.Click, cmdCalc_2.Click, cmdCalc_3.Click, cmdCalc_4.Click, cmdCalc_5.Click, cmdCalc_6.Click, cmdCalc_7.Click, cmdCalc_8.Click, cmdCalc_9.Click
		Dim intIndex As Short
		Dim sngMas As Single
		Dim sngDlen As Single
		Dim sngD As Single
		Dim intDpos As Short '追加
		Dim sngQ As Single
		Dim intHz As Short
		Dim sngP1 As Single
		Dim sngP2 As Single
		Dim sngQ_Max(50) As Single '追加
		Dim sngP1_Max(50) As Single '追加
		Dim sngC(6) As Single '追加
		Dim sngQ_Nom As Single
		Dim sngQ_Plot As Single
		Dim sngQ_Pt As Single
		Dim sngP_Pt As Single
		Dim intIx As Short
		Dim wk As Short

		' A sender name not listed here leaves intIndex at 0, the first notch.
		Select Case Sender.name
			Case "cmdCalc_0"
				intIndex = 0
			Case "cmdCalc_1"
				intIndex = 1
			Case "cmdCalc_2"
				intIndex = 2
			Case "cmdCalc_3"
				intIndex = 3
			Case "cmdCalc_4"
				intIndex = 4
			Case "cmdCalc_5"
				intIndex = 5
			Case "cmdCalc_6"
				intIndex = 6
			Case "cmdCalc_7"
				intIndex = 7
			Case "cmdCalc_8"
				intIndex = 8
			Case "cmdCalc_9"
				intIndex = 9
		End Select
		SelectNoti = intIndex + 1
		gintNoch = SelectNoti

		' The loop counts cboNotch's items but indexes cmdNoti, so cboNotch must hold no more than
		' the ten cmdNoti buttons.
		For wk = 0 To cboNotch.Items.Count - 1
			If wk = SelectNoti - 1 Then
				cmdNoti(wk).BackColor = System.Drawing.Color.LightSalmon
			Else
				cmdNoti(wk).BackColor = Control.DefaultBackColor  '通常色に戻す
			End If
		Next

		'計算ボタン押下時の画面入力値
		sngMas = CSngSafty(txtInput(0).Text)
		sngP1 = CSngSafty(txtInput(1).Text)
		sngDlen = CSngSafty(txtInput(2).Text)
		intDpos = CIntSafty(txtInput(3).Text)
		sngQ = CSngSafty(txtInput(4).Text)

		'機器の個数取得
		If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
			'配管の場合は常に計算する
			intIx = 1
		Else
			' intIx picks the calculation slot: 1 for pipe devices, the current mode for type 13
			' and Ten_In devices, and 0 for everything else.
			If mintKikiType = 13 Then
				intIx = mintMode
			Else
				If IsTen_In(mintKikiFlg_N) = 1 Then
					intIx = mintMode
				Else
					intIx = 0
				End If
			End If
		End If

		gintCalcTei = 1 '計算をするか(仮想機器配管などは0)


		'ノッチ計算係数?
		Select Case intIndex
			' Only the first three notches set a letter, and M and L also zero the entered flow.
			' Indices 3 to 9 keep the previous gstrNoch and the entered flow.
			Case 0
				gstrNoch = "H"
			Case 1
				gstrNoch = "M"
				sngQ = 0
			Case 2
				gstrNoch = "L"
				sngQ = 0
		End Select

		'台数 複数台対応前は常に0、複数台対応後は台数分格納
		mintLH(mintMode) = intIndex
		' For pipe devices intIx is 1, so the notch is also stored in slot 1, which
		' UpdateDuctPipeData writes as LH for pipes.
		If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
			mintLH(intIx) = intIndex
		End If
		'戻り値 sngD
		Call CalcDuctPipe(0, intIx, sngQ, sngD)
		sngD = CSngSafty(txtInput(1).Text)

		Call DisplayPQPipeSpline(0, Trim(lblHinban.Text), intIx, sngQ, CSngSafty(lblP1.Text))

		intHz = L_W.Hz

		'sngQの戻り値
		Call GetPqPointSpline(SelectNoti, intHz, intIx, sngQ_Max, sngP1_Max, lblHinban.Text, sngQ_Pt, sngP_Pt, 1)

		sngQ_Nom = CSngSafty(Me.txtCalQ.Text)
		' The curve points from GetPqPointSpline go through mSpline and mPQ_Plot, and the returned
		' sngQ_Plot becomes the flow for a second CalcDuctPipe and display pass. Results show to
		' two decimals, e.g. 23.456 as 23.46.
		If mintNoti_On = 1 Then
			Call mSpline(sngQ_Max, sngP1_Max)
			Call mPQ_Plot(sngQ_Max, sngP1_Max, sngQ_Plot, sngP2)
			sngQ_Nom = sngQ_Plot
			Call CalcDuctPipe(1, intIx, sngQ_Nom, sngD)
			Call DisplayPQPipeSpline(1, Trim(lblHinban.Text), intIx, sngQ_Nom, sngD)

			lblQ1.Text = Format(sngQ_Nom, "0.00")
			lblP1.Text = Format(sngD, "0.00")
		Else
			' Without arming, the display is redrawn with zero flow and pressure, and the result
			' labels are blanked.
			sngQ_Nom = 0
			sngD = 0
			Call DisplayPQPipeSpline(1, Trim(lblHinban.Text), intIx, sngQ_Nom, sngD)

			lblQ1.Text = ""
			lblP1.Text = ""
		End If

		Me.Cursor = System.Windows.Forms.Cursors.Default
		' Disarm, so the next programmatic call runs the full calculation only if its caller sets
		' the flag again.
		mintNoti_On = 0
		cmdApply.Enabled = True
		'自動遷移なしに！
		If mintTestChg = 1 Then
		Else
			cmdApply.Focus()
		End If
	End Sub

	''' <summary>
	''' tblDuctPipe is left untouched; only the notch text on frmHinban is cleared.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		frmHinban.txtNoch.Text = ""
		Me.Close()
	End Sub

	''' <summary>
	''' Switches between RA (0) and SA (1); clicking the active mode does nothing. While Apply is
	''' enabled the user is asked whether to apply first, unless mintApplySw is 2. A Yes applies
	''' with mintApplySw 1, so in the type-13 path the nested apply does not close the form. The
	''' mode then changes, the colours swap, SelectRASA follows, and GetData reloads the stored data
	''' for the new mode.
	''' </summary>
	Private Sub cmdQhi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRA.Click, cmdSA.Click
		Dim index As Short
		Select Case sender.name
			Case "cmdRA"
				index = 0
			Case "cmdSA"
				index = 1
		End Select
		If mintMode = index Then
			Exit Sub
		End If
		'２重チェック
		If cmdApply.Enabled = True Then
			'再帰から呼ばれているのでここはスルー
			'確認メッセージではなくなってしまう
			If mintApplySw = 2 Then

			Else

				If MsgBox("計算結果を適用しますか？" + vbCrLf, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
					mintApplySw = 1
					Call cmdApply_Click(cmdApply, New System.EventArgs())
					mintApplySw = 0
				End If

			End If

		End If
		mintMode = index

		Select Case index
			Case 0
				cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
				cmdQhi(1).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
			Case 1
				cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
				cmdQhi(1).BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
		End Select
		SelectRASA = index
		Call GetData()

	End Sub

	''' <summary>
	''' Does its setup only on the first activation after Load, while Tag is "Initialize"; Tag is
	''' cleared midway, so later activations do nothing. The order matters: the mode and SelectRASA
	''' are settled first, then Tag is cleared, then GetData loads the saved row, and only after
	''' that is the duct type selected.
	''' </summary>
	Private Sub frmHinPQDuct_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		Dim strDuct(3) As String
		Dim strKB0 As String

		Dim wkKikiFlg As Integer = 0
		Dim wk1 As Short = 0
		Dim DuctDefault As String = ""
		If Me.Tag = "Initialize" Then
			cmdApply.Enabled = False

			'ダクト種類から外れ(ζ直接入力)を触れないようにするため追加

			mintZetaHand = 0

			lblKiki.Text = mstrKikiType
			lblHinban.Text = mstrHinban

			Dim strMainPN As String
			strKB0 = GetMainPN(lblHinban.Text)
			lblFDHinban.Text = mstrFDHinban
			cmdQhi(1).Visible = False

			strMainPN = ""
			strMainPN = GetMainPN(mstrHinban)

			' Only the first matching row's Kokei is used; when there is no row, msngKokei is 0.
			gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & Replace(strMainPN, "'", "''") & "'"
			gdbRDMst = gcmdMst.ExecuteReader
			If gdbRDMst.HasRows = False Then
				msngKokei = 0
			Else
				Do While gdbRDMst.Read
					msngKokei = CIntSafty(gdbRDMst("Kokei").ToString) / 1000
					Exit Do
				Loop
			End If
			gdbRDMst.Close()

			'ダクト種類の判断

			wkKikiFlg = GetKikiFlg_N(strMainPN)
			gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & wkKikiFlg & " Order by KikiFlg_N"
			gdbRDMst = gcmdMst.ExecuteReader
			Do While gdbRDMst.Read
				DuctDefault = gdbRDMst("DuctCode").ToString
				Exit Do
			Loop
			gdbRDMst.Close()

			'tblKikiFlgにDUCTCodeがない場合(値が空)
			If DuctDefault = "" Then
				DuctDefault = ""
				' Fallback default code by device category. The checks run in sequence and a later
				' match overrides an earlier one, so a device matching both IsQhi_All and
				' IsTyuukan gets F0.
				If IsKityou_51(wkKikiFlg) = 1 Then
					DuctDefault = "D0"
				End If
				If IsKityou_53(wkKikiFlg) = 1 Then
					DuctDefault = "D0"
				End If
				If IsKityou_52(wkKikiFlg) = 1 Then
					DuctDefault = "F0"
				End If
				If IsQhi_All(wkKikiFlg) = 1 Then
					DuctDefault = "Z9"
				End If
				If IsPaipe_All(wkKikiFlg) = 1 Then
					DuctDefault = "Z0"
				End If
				If IsTyuukan(wkKikiFlg) = 1 Then
					DuctDefault = "F0"
				End If
			End If

			' Supply-only devices start in mode 1 with the RA button hidden. Type 13 shows the SA
			' button, which is hidden above by default.
			Select Case mintKikiType
				Case 4  'KityouMini
					'給気
					If mintKikiFlg_N = 3 Then
						cmdQhi(0).Visible = False
						cmdQhi(1).Visible = True
						cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
						mintMode = 1
					End If
				Case 5, 10   'Ventilating, 10:Other
					If IsTen_In(mintKikiFlg_N) = 1 Then
						cmdQhi(0).Visible = False
						cmdQhi(1).Visible = True
						cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
						mintMode = 1
					End If
				Case 13 'ダクト接続の機器
					cmdQhi(1).Visible = True
			End Select

			If gintHinbanSw = 0 Then
			ElseIf gintHinbanSw = 1 Then
			End If


			If mintSyu = 6 Then
				txtInput(0).Focus()
			Else
				txtInput(2).Focus()
			End If


			'初期モード選択
			SelectRASA = mintMode

			' Prefills the flow box from frmHinban; GetData replaces it when a saved row for this
			' part exists.
			txtInput(4).Text = (frmHinban.lblQ.Text)
			' Clearing Tag lets the TextChanged and combo handlers act from now on. mintRevSw
			' stays -1 while the loader writes, so those writes still do not trigger a
			' recalculation.
			Tag = ""
			mstrDuctSyu = ""
			Call GetData()

			Dim intIx As Short
			Dim strHin2 As String

			intIx = 0
			strHin2 = ""
			'mainform呼び出しからのときはわたすはずの値がとんでくる
			If mintRevSw = 1 Then
				' intIx is -1 when the saved code is not in the current list.
				If mstrDuctSyu <> "" Then
					intIx = -1
					For wk1 = 0 To cboSyu.Items.Count - 1
						If lstSyurui.Items(wk1) = mstrDuctSyu Then
							intIx = wk1
							Exit For
						End If
					Next
				End If
				' Checking chkKikiListPes refills the lists from plan group 1 through its
				' CheckedChanged handler. The saved code is then put back, so the search below
				' runs against the new list.
				If intIx = -1 Then
					MsgBox("客先仕様に無いダクト種類を使用しています。" + vbCrLf + "「標準リストに戻す」をONにします。", MsgBoxStyle.Information, "ダクト種類")
					strHin2 = mstrDuctSyu
					chkKikiListPes.Checked = True
					mstrDuctSyu = strHin2 'ダクト仕様対策でとばされちゃう
				End If
			End If

			If mstrDuctSyu = "" Then
				' With nothing saved, the category default worked out above is used.
				mstrDuctSyu = DuctDefault
			End If

			' If no entry matches, mintSyu keeps its previous value, which is 0 on a fresh form.
			For wk1 = 0 To cboSyu.Items.Count - 1
				If lstSyurui.Items(wk1) = mstrDuctSyu Then
					mintSyu = wk1
					Exit For
				End If
			Next
			' Tag is empty by now, so a change of SelectedIndex raises
			' cboSyu_SelectedIndexChanged; setting the same index raises nothing.
			cboSyu.SelectedIndex = mintSyu
			If mintSyu > 0 And txtInput(0).ReadOnly = False Then
				Call cboSyu_SelectedIndexChanged("cboSyu", New System.EventArgs())
			End If

		End If
	End Sub

	''' <summary>
	''' Tag is set before InitilizeControls, so handlers fired while the lists and boxes are being
	''' filled return early.
	''' </summary>
	Private Sub frmHinPQDuct_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Tag = "Initialize"

		Call InitilizeControls()

		'    空気搬送 ->
		mintMode = 0
		'    <-

	End Sub

	''' <summary>
	''' Enter or Down moves to the next input, and Up moves to the previous one, or to cboSyu from
	''' the first. Both first rewrite the box with its CSngSafty value. From position 3, Enter goes
	''' to the first notch button, skipping position 4.
	''' </summary>
	Private Sub txtInput_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInput_0.KeyDown, txtInput_1.KeyDown, txtInput_2.KeyDown, txtInput_3.KeyDown, txtInput_4.KeyDown
		Dim KeyCode As Short = e.KeyCode
		Dim Shift As Short = CShort(e.KeyData \ &H10000)

		Dim Index As Short
		Select Case Sender.name
			'top else control array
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
		End Select

		Select Case KeyCode

			Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Down

				txtInput(Index).Text = CStr(CSngSafty(txtInput(Index).Text))
				If Index = 3 Then
					cmdNoti(0).Focus()
				Else
					txtInput(Index + 1).Focus()
				End If
			Case System.Windows.Forms.Keys.Up

				txtInput(Index).Text = CStr(CSngSafty(txtInput(Index).Text))

				If Index = 0 Then
					cboSyu.Focus()
				Else
					txtInput(Index - 1).Focus()
				End If
		End Select

	End Sub

	''' <summary>
	''' Accepts only digits, backspace and '.', so keys such as a minus sign or a comma are
	''' swallowed; txtZeta shares the same filter.
	''' </summary>
	Private Sub txtInput_0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInput_0.KeyPress, txtInput_1.KeyPress, txtInput_2.KeyPress, txtInput_3.KeyPress, txtInput_4.KeyPress, txtZeta.KeyPress
		Dim KeyAscii As Integer = Asc(e.KeyChar)

		If (e.KeyChar < Chr(48) OrElse Chr(57) < e.KeyChar) AndAlso e.KeyChar <> Chr(8) And e.KeyChar <> "."c Then
			e.Handled = True
		End If

	End Sub

	''' <summary>
	''' Acts only after initialisation. For txtInput_2 it rejects more than four decimals: "1.23456"
	''' splits into "1" and "23456", five digits, so a message shows and no recalculation runs.
	''' Otherwise, unless ReadDuctPipeData is loading, it recalculates with the current mode's
	''' notch. That notch, mintLH(mintMode), must be 0 to 9 here.
	''' </summary>
	Private Sub txtInput_0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput_0.TextChanged, txtInput_1.TextChanged, txtInput_2.TextChanged, txtInput_3.TextChanged, txtInput_4.TextChanged
		If Me.Tag <> "" Then Exit Sub
		Dim wk As String

		wk = AnsiRightB(CStr(sender.name), 1)

		If CIntSafty(wk) = 2 Then
			Dim wstr As String
			wstr = CStr(sender.text)

			Dim strK() As String = New String(-1) {}

			strK = wstr.Split(CChar("."))

			If strK.Length > 1 Then
				If strK(1).Length > 4 Then
					MsgBox("ﾀﾞｸﾄ長さは 小数点以下4桁以内にしてください。", MsgBoxStyle.Information, "ﾀﾞｸﾄ長さ")
					txtInput(2).Focus()
					Exit Sub
				End If
			End If
		End If

		If mintRevSw <> -1 Then
			mintTestChg = 1
			Call cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
			mintTestChg = 0
		End If
	End Sub

	''' <summary>
	''' Any edit to the hood ζ clears the shown flow and pressure, so no result from an earlier ζ
	''' stays on screen.
	''' </summary>
	Private Sub txtzeta_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZeta.TextChanged
		If Me.Tag <> "" Then Exit Sub

		lblQ1.Text = ""
		lblP1.Text = ""
	End Sub

	''' <summary>
	''' Loads the tblDuctPipe row for the current room of frmMain's grid: flexSelect columns 10 and
	''' 41, or flexOther column 15 with sub id 0. The row is used only when its Hinban equals the
	''' current part. Mode 1 of type-13 and Ten_In devices reads the _1 columns; every other case
	''' reads the plain columns. mintRevSw and mintNoti_On become 1 on a match and 0 on no row or a
	''' different part.
	''' </summary>
	Private Sub ReadDuctPipeData()
		Dim intRoomID As Short
		Dim intRoomIDSub As Short
		Dim intKikiType As Short
		Dim strK As String


		strK = ""
		mintNoti_On = 0
		mintRevSw = -1


		Select Case gintHinbanSw
			Case 0
				intRoomID = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 10))
				intRoomIDSub = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 41))
				intKikiType = 0
			Case 1
				intRoomID = CIntSafty(frmMain.flexOther(frmMain.flexOther.Row, 15))
				intRoomIDSub = 0
				intKikiType = 1
		End Select

		txtZeta.Text = ""
		txtZeta.Tag = ""

		gcmd.CommandText = "SELECT * FROM tblDuctPipe WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub
		gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & intKikiType

		gdbRD = gcmd.ExecuteReader
		If gdbRD.HasRows = False Then
			txtInput(2).Text = "" 'strDlen 
			txtInput(3).Text = "" 'strDpos
			txtInput(4).Text = "" 'sngQ
			lblQ1.Text = ""
			cmdQhi(mintMode).Tag = ""
			mintNoti_On = 0
			mintRevSw = 0
		Else
			' Each returned row is handled in turn, so if several rows share the key, the last one
			' decides.
			Do While gdbRD.Read
				Dim k As String
				On Error Resume Next
				k = ""
				' The part compared against is this form's own when L_W.Hz_chg is 1, otherwise
				' frmHinban's.
				If L_W.Hz_chg = 1 Then
					k = lblHinban.Text
				Else
					k = frmHinban.lblHinban(0).Text
				End If
				If Trim(CStr(gdbRD("Hinban").ToString)) <> Trim(k) Then
					txtInput(2).Text = "" 'strDlen 
					txtInput(3).Text = "" 'strDpos
					txtInput(4).Text = "" 'sngQ
					lblQ1.Text = ""
					cmdQhi(mintMode).Tag = ""
					mintNoti_On = 0
					mintRevSw = 0
				Else
					' And binds tighter than Or, so this reads (type 13 and mode 1) or (Ten_In and
					' mode 1).
					If mintKikiType = 13 And mintMode = 1 Or IsTen_In(mintKikiFlg_N) = 1 And mintMode = 1 Then

						' With Syu_1 empty, only the length and position boxes are cleared; the
						' other inputs and mintLH keep their values.
						If Trim(CStr(gdbRD("Syu_1").ToString)) = "" Then
							txtInput(2).Text = "" 'strDlen 
							txtInput(3).Text = "" 'strDpos

						Else
							mstrDuctSyu = ""
							On Error Resume Next
							mstrDuctSyu = gdbRD("DuctCode_1").ToString
							On Error GoTo 0

							If mstrDuctSyu = "" Then
								'過去のデータ用
								strK = gdbRD("Syu_1").ToString
								mstrDuctSyu = GetDuctCodeNon(strK)
							End If


							' Codes Y1, Y0, Y2 and Y3 from the row become W0, X2, X3 and X4 before
							' Activated matches them against lstSyurui.
							Select Case mstrDuctSyu
								Case "Y1"
									mstrDuctSyu = "W0"
								Case "Y0"
									mstrDuctSyu = "X2"
								Case "Y2"
									mstrDuctSyu = "X3"
								Case "Y3"
									mstrDuctSyu = "X4"
							End Select

							cboSyu.Text = CStr(gdbRD("Syu_1").ToString)
							txtInput(0).Text = CStr(gdbRD("Mas_1"))
							txtInput(1).Text = CStr(gdbRD("P1_1"))
							txtInput(2).Text = CStr(gdbRD("Dlen_1"))
							txtInput(3).Text = CStr(gdbRD("Dpos_1"))
							' The flow box and lblQ1 both take EffectQ, formatted to two decimals.
							txtInput(4).Text = Format(CSngSafty(gdbRD("EffectQ").ToString), "0.00")
							lblQ1.Text = Format(CSngSafty(gdbRD("EffectQ").ToString), "0.00")
							' A null LH_1 becomes -1, which GetData treats as no stored notch.
							If IsDBNull(gdbRD("LH_1")) = False Then
								mintLH(mintMode) = CIntSafty(gdbRD("LH_1"))
							Else
								mintLH(mintMode) = -1
							End If

							If mintZetaHand = 1 Then
								txtZeta.Text = CSngSafty(gdbRD("zetaB1_1").ToString)
								txtZeta.Tag = CSngSafty(gdbRD("zetaB1_1").ToString)
							End If
						End If

					Else

						mstrDuctSyu = ""
						On Error Resume Next
						mstrDuctSyu = gdbRD("DuctCode").ToString
						On Error GoTo 0

						If mstrDuctSyu = "" Then
							'過去のデータ用
							strK = gdbRD("Syu").ToString
							mstrDuctSyu = GetDuctCodeNon(strK)
						End If


						Select Case mstrDuctSyu
							Case "Y1"
								mstrDuctSyu = "W0"
							Case "Y0"
								mstrDuctSyu = "X2"
							Case "Y2"
								mstrDuctSyu = "X3"
							Case "Y3"
								mstrDuctSyu = "X4"
						End Select

						cboSyu.Text = gdbRD("Syu").ToString
						txtInput(0).Text = CStr(gdbRD("Mas"))
						txtInput(1).Text = CStr(gdbRD("P1"))
						txtInput(2).Text = CStr(gdbRD("Dlen"))
						txtInput(3).Text = CStr(gdbRD("Dpos"))
						txtInput(4).Text = Format(CSngSafty(gdbRD("EffectQ").ToString), "0.00")
						lblQ1.Text = Format(CSngSafty(gdbRD("EffectQ").ToString), "0.00")
						If IsDBNull(gdbRD("LH")) = False Then
							mintLH(mintMode) = CIntSafty(gdbRD("LH").ToString)
						Else
							mintLH(mintMode) = -1
						End If

						If mintZetaHand = 1 Then
							txtZeta.Text = CStr(CSngSafty(gdbRD("zetaB1").ToString))
							txtZeta.Tag = CSngSafty(gdbRD("zetaB1").ToString)
						End If
					End If

					mintNoti_On = 1
					mintRevSw = 1
				End If

				On Error GoTo 0
			Loop
		End If
		gdbRD.Close()
	End Sub

	''' <summary>
	''' Writes the current inputs and flows into the tblDuctPipe row keyed by RoomID, RoomIDSub and
	''' KikiType. It creates the row first and, when the current grid row has no RoomID yet, assigns
	''' a new one. sngQ and sngEffect come from ApplyData.
	''' </summary>
	Private Sub UpdateDuctPipeData(ByRef sngQ As Single, ByRef sngEffect As Single)
		Dim intResult As Short
		Dim intRoomID As Short
		Dim intRoomIDSub As Short
		Dim intKikiType As Short
		Dim intRecCnt As Integer
		Dim i As Short
		Dim intSaveDp As Integer

		'最大の DupctPipe の RoomID 取得
		gcmd.CommandText = "SELECT * FROM tblRoom ORDER BY RoomID ASC;"
		gdbRD = gcmd.ExecuteReader
		If gdbRD.HasRows = False Then
			intRecCnt = 0
		Else
			Do While gdbRD.Read
				intRecCnt = CInt(gdbRD("RoomID"))
			Loop
		End If
		gdbRD.Close()

		Select Case gintHinbanSw
			Case 0
				For i = 3 To frmMain.flexSelect.Rows.Count - 1
					intSaveDp = CIntSafty(frmMain.flexSelect(i, 10))
					If intSaveDp >= intRecCnt Then
						intRecCnt = intSaveDp
					End If
				Next
			Case 1
				For i = 1 To frmMain.flexOther.Rows.Count - 1
					intSaveDp = CIntSafty(frmMain.flexOther(i, 15))
					If intSaveDp >= intRecCnt Then
						intRecCnt = intSaveDp
					End If
				Next
		End Select


		Select Case gintHinbanSw
			Case 0
				intRoomID = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 10))
				intRoomIDSub = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 41))
				intKikiType = 0
			Case 1
				intRoomID = CIntSafty(frmMain.flexOther(frmMain.flexOther.Row, 15))
				intRoomIDSub = 0
				intKikiType = 1
		End Select

		'新 roomid の書き込み
		If intRoomID = 0 Then
			' A new id is one above both: with 12 as the highest table id and 15 in the grid, the
			' row gets 16, written to frmMain's grid before the database.
			intRecCnt = intRecCnt + 1
			Select Case gintHinbanSw
				Case 0
					frmMain.flexSelect.SetData(frmMain.flexSelect.Row, 10, CStr(intRecCnt))

				Case 1
					frmMain.flexOther.SetData(frmMain.flexOther.Row, 15, CStr(intRecCnt))
					intRoomIDSub = 0
			End Select
			intRoomID = CIntSafty(intRecCnt)
		End If


		Dim bln_YN As Short
		' Type 13 and Ten_In devices share one row for both modes, so the row is inserted only
		' when missing and the other mode's columns survive. Other devices have the row deleted
		' and re-inserted empty, so no column keeps a value from an earlier save.
		If mintKikiType = 13 Or IsTen_In(mintKikiFlg_N) = 1 Then
			gcmd.CommandText = "SELECT * FROM tblDuctPipe WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub
			gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & intKikiType

			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
				bln_YN = 1
			Else
				bln_YN = 0
			End If
			gdbRD.Close()
			' From here, and from the matching line in the other branch, to the end of the method,
			' runtime errors are skipped, so a failed INSERT or UPDATE does not stop the apply.
			On Error Resume Next
			If bln_YN = 1 Then
				gcmd.CommandText = "INSERT INTO tblDuctPipe (RoomID,RoomIDSub,KikiType) " & "VALUES (" & intRoomID & "," & intRoomIDSub & "," & intKikiType & ")"
				intResult = gcmd.ExecuteNonQuery()
			End If
		Else
			gcmd.CommandText = "DELETE FROM tblDuctPipe WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub
			gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & intKikiType
			intResult = gcmd.ExecuteNonQuery()
			On Error Resume Next
			'「弱」のとき存在のない値を削除するため
			gcmd.CommandText = "INSERT INTO tblDuctPipe (RoomID,RoomIDSub,KikiType) " & "VALUES (" & intRoomID & "," & intRoomIDSub & "," & intKikiType & ")"
			intResult = gcmd.ExecuteNonQuery()

		End If

		' Text values go through positional ? parameters and numbers are concatenated in; the
		' AddWithValue calls must stay in the same order as the ? marks they fill.
		gcmd.Parameters.Clear()
		gcmd.CommandText = "UPDATE tblDuctPipe SET Hinban =?,"
		gcmd.Parameters.AddWithValue("Hinban", Trim(lblHinban.Text))
		If Trim(lblFDHinban.Text) <> "" Then
			gcmd.CommandText = gcmd.CommandText & " HinbanB1 =?,"
			gcmd.Parameters.AddWithValue("HinbanB1", Trim(lblFDHinban.Text))
		End If
		gcmd.CommandText = gcmd.CommandText & " KikiFlg =" & mintKikiType & ","

		' Mode 1 of type-13 and Ten_In devices fills the _1 columns, with LH_1 taken from
		' mintLH(1). All other cases fill the plain columns.
		If mintKikiType = 13 And mintMode = 1 Or IsTen_In(mintKikiFlg_N) = 1 And mintMode = 1 Then
			gcmd.CommandText = gcmd.CommandText & " Syu_1 =?,"
			gcmd.Parameters.AddWithValue("Syu_1", Trim(cboSyu.Text))

			gcmd.CommandText = gcmd.CommandText & " Mas_1 =" & CSngSafty(txtInput(0).Text) & ","
			gcmd.CommandText = gcmd.CommandText & " P1_1 =" & CSngSafty(txtInput(1).Text) & ","
			gcmd.CommandText = gcmd.CommandText & " Dlen_1 =" & CSngSafty(txtInput(2).Text) & ","
			gcmd.CommandText = gcmd.CommandText & " Dpos_1 =" & CIntSafty(txtInput(3).Text) & ","

			gcmd.CommandText = gcmd.CommandText & " LH_1 =" & mintLH(1) & ","

			gcmd.CommandText = gcmd.CommandText & " Effect_1 =" & sngEffect & ","

			gcmd.CommandText = gcmd.CommandText & " DuctCode_1 =?,"
			gcmd.Parameters.AddWithValue("DuctCode_1", Trim(mstrDuctSyu))
			If mintZetaHand = 1 Then
				gcmd.CommandText = gcmd.CommandText & " zetaB1_1 =" & CSngSafty(txtZeta.Text) & ","
			Else
				gcmd.CommandText = gcmd.CommandText & " zetaB1_1 =0,"
			End If
		Else
			gcmd.CommandText = gcmd.CommandText & " Syu =?,"
			gcmd.Parameters.AddWithValue("Syu", Trim(cboSyu.Text))
			gcmd.CommandText = gcmd.CommandText & " Mas =" & CSngSafty(txtInput(0).Text) & ","

			gcmd.CommandText = gcmd.CommandText & " P1 =" & CSngSafty(txtInput(1).Text) & ","

			gcmd.CommandText = gcmd.CommandText & " Dlen =" & CSngSafty(txtInput(2).Text) & ","

			gcmd.CommandText = gcmd.CommandText & " Dpos =" & CIntSafty(txtInput(3).Text) & ","

			If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
				'配管の場合の Qの理由を伝える
				gcmd.CommandText = gcmd.CommandText & " LH =" & mintLH(1) & ","
			Else
				gcmd.CommandText = gcmd.CommandText & " LH =" & mintLH(0) & ","
			End If

			gcmd.CommandText = gcmd.CommandText & " Effect =" & sngEffect & ","

			gcmd.CommandText = gcmd.CommandText & " DuctCode =?,"
			gcmd.Parameters.AddWithValue("DuctCode", Trim(mstrDuctSyu))
			If mintZetaHand = 1 Then
				gcmd.CommandText = gcmd.CommandText & " zetaB1 =" & CSngSafty(txtZeta.Text) & ","
			Else
				gcmd.CommandText = gcmd.CommandText & " zetaB1 =0,"
			End If
		End If
		'購入品の時Qを強制的に0とするバックアップ が必要!!
		If IsPaipe_All_In(mintKikiFlg_N) = 1 Then

			' Pipes store 0 in EffectQ0 and lblQ1 in EffectQ1. Type 13 and Ten_In devices store
			' lblQ1 only in the column for the current mode. All others store lblQ1 in EffectQ0
			' and 0 in EffectQ1.
			gcmd.CommandText = gcmd.CommandText & " EffectQ0 =0,"
			gcmd.CommandText = gcmd.CommandText & " EffectQ1 =" & CSngSafty(lblQ1.Text) & ","
		Else

			If mintKikiType = 13 Then
				If mintMode = 0 Then
					gcmd.CommandText = gcmd.CommandText & " EffectQ0 =" & CSngSafty(lblQ1.Text) & ","
				Else
					gcmd.CommandText = gcmd.CommandText & " EffectQ1 =" & CSngSafty(lblQ1.Text) & ","
				End If
			Else
				If IsTen_In(mintKikiFlg_N) = 1 Then

					If mintMode = 0 Then
						gcmd.CommandText = gcmd.CommandText & " EffectQ0 =" & CSngSafty(lblQ1.Text) & ","
					Else
						gcmd.CommandText = gcmd.CommandText & " EffectQ1 =" & CSngSafty(lblQ1.Text) & ","
					End If
				Else
					gcmd.CommandText = gcmd.CommandText & " EffectQ0 =" & CSngSafty(lblQ1.Text) & ","

					gcmd.CommandText = gcmd.CommandText & " EffectQ1 =0,"
				End If
			End If
		End If
		If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
			gcmd.CommandText = gcmd.CommandText & " EffectQ =" & CSngSafty(lblQ1.Text) & ","
		Else
			' For Ten_In devices EffectQ is written only in mode 0, so an SA apply keeps the
			' EffectQ left by the RA apply.
			If IsTen_In(mintKikiFlg_N) = 1 Then
				If mintMode = 0 Then
					gcmd.CommandText = gcmd.CommandText & " EffectQ =" & sngQ & ","
				End If
			Else
				gcmd.CommandText = gcmd.CommandText & " EffectQ =" & sngQ & ","
			End If
		End If
		' Every fragment above ends in a comma and Q0 has none, so Q0 must stay the last
		' assignment before WHERE.
		gcmd.CommandText = gcmd.CommandText & " Q0 =" & CSngSafty(lblQ1.Text)


		gcmd.CommandText = gcmd.CommandText & " WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub
		gcmd.CommandText = gcmd.CommandText & " AND KikiType = " & intKikiType
		intResult = gcmd.ExecuteNonQuery()
		gcmd.Parameters.Clear()
		On Error GoTo 0
	End Sub

	''' <summary>
	''' Refreshes the form for the current mode: it decides on hand-entered ζ, reloads the saved
	''' row, redraws the preliminary curves, fills the hood ζ and picks the calculation slot. It
	''' then either blanks the result column and disables Apply (no stored notch) or recalculates
	''' with the stored notch. Called from Activated and after every RA/SA switch.
	''' </summary>
	Public Sub GetData()
		Dim intRoomID As Short
		Dim sngTmp As Single
		Dim strK As String
		Dim strDuct(3) As String

		Call chkZetaHand(Trim(lblFDHinban.Text))

		Call ReadDuctPipeData()

		Dim intIx As Short
		Dim strHin As String
		strK = lblHinban.Text
		strHin = GetMainPN_D(strK)


		Call DisplayPrePQ_NonDuct(GetMainPN(strK), 0)

		' When RA is unavailable, the hood lookup is moved to the SA column.
		If cmdRA.Enabled = False And SelectRASA = 0 Then
			SelectRASA = 1
		End If

		' GetZeta returns 0 when tbl_hood has no row and no hand-entered value is set.
		sngTmp = GetZeta(Trim(lblFDHinban.Text), SelectRASA)
		'開発中
		If mintZetaHand = 1 Then
			txtZeta.Text = CStr(sngTmp)
		Else
			lblP.Text = CStr(sngTmp)
		End If

		Call DisplayPQPipeNew(GetMainPN(strK))

		'機器の個数取得
		If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
			'配管の場合は常に計算する
			intIx = 1
		Else
			If mintKikiType = 13 Then
				If mintMode = 0 Then
					intIx = 0
				Else
					intIx = 1
					' Type-13 SA takes the RA notch, overriding any LH_1 that ReadDuctPipeData
					' loaded.
					mintLH(1) = mintLH(0)
				End If
			Else
				If IsTen_In(mintKikiFlg_N) = 1 Then
					If mintMode = 0 Then
						intIx = 0
					Else
						intIx = 1
					End If
				Else
					intIx = 0
				End If
			End If
		End If


		gstrNoch = "H"

		'ノッチ計算するか否か！ⅴ 配管などは計算しない
		If CSngSafty(txtInput(4).Text) = 0 Then
			' A zero flow in the flow box sets gintCalcTei to 0 for the display calls that follow.
			gintCalcTei = 0
		Else
			gintCalcTei = 1
		End If

		If Trim(lblHinban.Text) <> "" Then
			strHin = lblHinban.Text

			strHin = GetMainPN(lblHinban.Text)

			Call DisplayPQPipeSpline(1, Trim(lblHinban.Text), intIx, CSngSafty(txtInput(4).Text), CSngSafty(lblP1.Text))

		End If

		If mintLH(mintMode) = -1 Then
			For intRoomID = 0 To flexDuctCalc.Rows.Count - 1
				flexDuctCalc.SetData(intRoomID, 2, "")
			Next
			cmdApply.Enabled = False
		Else

			' The stored notch gets the full calculation only when a saved row matched (mintRevSw
			' 1); otherwise the result labels are blanked.
			If mintRevSw = 0 Then
				mintNoti_On = 0
			Else
				mintNoti_On = 1
			End If
			Call cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
			cmdApply.Enabled = True
		End If
	End Sub

	''' <summary>
	''' Three KikiFlg_N values of the FD part switch the form to hand-entered ζ, showing txtZeta in
	''' place of lblP; any other value restores lblP.
	''' </summary>
	Sub chkZetaHand(ByVal strHinban As String)

		Select Case GetKikiFlg_N(strHinban)
			Case 130900, 143400, 151000 'KDC,KDD,KDH,KDK
				'開発中　ｲﾝﾗｲﾝﾌｧﾝの品番の時直接入力を許可

				mintZetaHand = 1
				lblP.Visible = False
				txtZeta.Visible = True
			Case Else
				mintZetaHand = 0
				lblP.Visible = True
				txtZeta.Visible = False
		End Select
	End Sub

	''' <summary>
	''' A non-zero hand-entered value is returned first. Otherwise the first tbl_hood row for the
	''' part gives zetaEA for intSA 0 and zetaOA for any other intSA, and no row gives 0.
	''' </summary>
	Private Function GetZeta(ByVal strHinban As String, ByVal intSA As Short) As Single
		Dim sngZeta As Single
		Dim intRoomID As Short
		Dim intRoomIDsub As Short
		Dim intKikiType As Short

		sngZeta = 0
		intRoomID = 0
		intRoomIDsub = 0
		intKikiType = 0

		'ダクト吸込み口なしの機器の時、手入力でよい!?

		If mintZetaHand = 1 Then
			Dim txtZeta0 As System.Windows.Forms.TextBox
			txtZeta0 = txtZeta
			sngZeta = CSngSafty(txtZeta0.Text)
			If sngZeta <> 0 Then
				Return sngZeta
			End If
		End If

		gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H='" & Replace(strHinban, "'", "''") & "' Order by duct,Hinban_H"
		gdbRDMst = gcmdMst.ExecuteReader

		Do While gdbRDMst.Read
			If intSA = 0 Then
				sngZeta = gdbRDMst("zetaEA")
			Else
				sngZeta = gdbRDMst("zetaOA")
			End If
			Exit Do
		Loop
		gdbRDMst.Close()

		Return sngZeta
	End Function

	''' <summary>
	''' Checked shows the plan-group-1 list and unchecked shows the current plan group's list. Item
	''' 0 is relabelled after every refill.
	''' </summary>
	Private Sub chkKikiListPes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkKikiListPes.CheckedChanged
		Dim PlanG As Short

		If chkKikiListPes.Checked = True Then
			PlanG = 1
		Else
			PlanG = L_W.PlanGroupNo
		End If

		'ダクト種類ヘッダーフォーマットセット
		Call setDuctSyurui(PlanG, cboSyu, lstSyurui)

		cboSyu.Items.Item(0) = "その他(λ、ζ値を直接入力)"
	End Sub

End Class
