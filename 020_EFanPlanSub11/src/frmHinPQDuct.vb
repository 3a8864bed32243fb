' Drives a dialog that computes a fan's operating point once duct losses are added. The user picks
' a duct kind, enters the coefficients, length, bend count and a defined airflow, and presses a
' notch button; the result is shown in lblQ1 and lblP1. Load sets Tag to "Initialize" and wires
' the control arrays. The first Activated reads master data, clears Tag and calls GetData, which
' loads the saved tblDuctPipe record and reruns cmdCalc_Click for the stored notch. mintMode
' selects the RA (0) or SA (1) side and mintLH holds one notch index per side. mintNoti_On decides
' whether a calculation solves for Q1 or only clears the results, and mintRevSw suppresses
' recalculation while a record is loading.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Friend Class frmHinPQDuct
	Inherits System.Windows.Forms.Form
	''************************************************************/
	''*  プロジェクト：      ファンプランニング
	''*  モジュール名：      ＰＱ計算ダクト系
	''*  機能：
	''*  備考：ver2.0.0      2008.02.06      立上
	''************************************************************/
	
	Enum InputCode
		''' <summary>
		''' Positions in the txtInput array, so handlers and queries address each input box by its
		''' role instead of a bare index.
		''' </summary>
		mcintMas = 0 'ダクトmas取得
		mcintP1 = 1 'ダクトP1取得
		mcintDlen = 2 'ダクトDlen取得
		mcintDpos = 3 'ダクトDpos取得
		mcintq0 = 4 'ダクトq0取得
	End Enum
	
    Public mstrType As String
	Private mfrmParent As System.Windows.Forms.Form
	Public mstrKikiType As String
	Public mintKikiType As Short
    Public mintKikiFlg_N As Integer
	Private mintSenSw As Short
	Public mstrHinban As String
	Public mstrFDHinban As String
	Private mintSyu As Short
	Public mintMode As Short
	''' <summary>
	''' Notch index (0-9) per side: slot 0 for mode 0 and slot 1 for mode 1. A value of -1, set when
	''' the saved LH column is null, makes GetData blank the value column and disable Apply.
	''' </summary>
	Public mintLH(1) As Short
	''' <summary>
	''' Re-entry switch for cmdApply_Click. It is 1 while cmdApply is called from inside
	''' cmdQhi_Click or cmdApply itself, so that inner pass only tags the side and returns. It is 2
	''' while cmdApply switches to RA itself, so cmdQhi_Click does not ask the user.
	''' </summary>
	Private mintApplySw As Short
	''' <summary>
	''' Bore from MstHinS0New.Kokei divided by 1000; cboSyu multiplies it back for chkDuctHin, e.g.
	''' Kokei 150 gives 0.15 here and 150 again there.
	''' </summary>
	Private msngKokei As Single
	Public mstrDuctSyu As String
	
	Public txtInput(5) As System.Windows.Forms.TextBox
	Public cmdQhi(2) As System.Windows.Forms.Button
	Public cmdNoti(9) As System.Windows.Forms.Button
	''' <summary>
	''' When this equals MODE_ONE, cmdCalc_Click solves for the operating flow; otherwise it blanks
	''' the results. It is armed by a notch button's GotFocus or by GetData, and reset at the end of
	''' every calculation.
	''' </summary>
	Public mintNoti_On As Short
	''' <summary>
	''' Set to -1 while ReadDuctPipeData fills the boxes so TextChanged does not recalculate. It
	''' ends as MODE_ONE when a matching saved record was read and MODE_ZERO otherwise.
	''' </summary>
	Public mintRevSw As Short
	''' <summary>
	''' Set to 1 by chkZetaHand for the hand-entry flags; txtZeta then replaces lblP and its value
	''' is validated and saved.
	''' </summary>
	Public mintZetaHand As Short = 0
	''' <summary>
	''' Set to 1 only around the recalculation triggered by typing, so cmdCalc_Click leaves focus in
	''' the box being edited.
	''' </summary>
	Private mintTestChg As Short = 0
	
	''' <summary>
	''' Binds the designer controls into the index arrays; it must run before any handler indexes
	''' txtInput, cmdQhi or cmdNoti, which is why Load calls it first.
	''' </summary>
	Public Sub InitilizeControls()
		txtInput(InputCode.mcintMas) = Me.txtInput_0
		txtInput(InputCode.mcintP1) = Me.txtInput_1
		txtInput(InputCode.mcintDlen) = Me.txtInput_2
		txtInput(InputCode.mcintDpos) = Me.txtInput_3
		txtInput(InputCode.mcintq0) = Me.txtInput_4
		
		cmdQhi(0) = Me.cmdRA
		cmdQhi(1) = Me.cmdSA
		
		cmdNoti(0) = Me.cmdCalc_0
		cmdNoti(1) = Me.cmdCalc_1
		cmdNoti(2) = Me.cmdCalc_2
		cmdNoti(3) = Me.cmdCalc_3
		cmdNoti(4) = Me.cmdCalc_4
		cmdNoti(5) = Me.cmdCalc_5
		cmdNoti(6) = Me.cmdCalc_6
		cmdNoti(7) = Me.cmdCalc_7
		cmdNoti(8) = Me.cmdCalc_8
		cmdNoti(9) = Me.cmdCalc_9
		
		Dim strHinban As String
		Dim sngQ As Single
		Dim sngEffect As Single
		Dim sngPs As Single
		
		'ダクト計算データ初期化
		strHinban = ""
		sngQ = 0
		sngEffect = 0
		sngPs = 0
        ' Fills cboSyu with duct kind names and lstSyurui with the matching codes at the same
        ' positions, so item i of either list refers to one duct kind; item 0 is then relabelled
        ' as the direct λ/ζ entry choice.
        setDuctSyurui(L_W.PlanGroupNo, cboSyu, lstSyurui)
		cboSyu.Items.Item(0) = "その他(λ、ζ値を直接入力)"
		txtInput(0).Enabled = True
		txtInput(1).Enabled = True
		
		' Caps input length: five characters for the two coefficients, seven for length, two for
		' bend count and six for the defined airflow.
		txtInput(InputCode.mcintMas).MaxLength = 5
		txtInput(InputCode.mcintP1).MaxLength = 5
		txtInput(InputCode.mcintDlen).MaxLength = 7
		txtInput(InputCode.mcintDpos).MaxLength = 2
		txtInput(InputCode.mcintq0).MaxLength = 6
		' 16 rows by 3 columns. The first two columns are fixed labels and column 2 holds the
		' values, which GetData blanks when there is no saved calculation. Rows 0-8 show the
		' primary duct term (ｲ), rows 9-14 the outdoor terminal term (ﾛ), and row 15 their sum.
		With flexDuctCalc
			.Rows.Count = 16
			.Cols.Count = 3
			
			.Rows.Fixed = 0
			.Cols.Fixed = 2
			
			.SetData(0, 0, "１次ダクト")
			.SetData(0, 1, "(1)風量 Ｑ")
			.SetData(0, 2, "") 'Ｑ
			.SetData(1, 1, "(2)基準風量 Ｑｓ")
			.SetData(2, 1, "(3)ダクト径 Ｄ")
			.SetData(3, 1, "(4)基準動圧 Ｐｖ")
			.SetData(4, 1, "(5)ダクト長さ L")
			.SetData(5, 1, "(6)摩擦係数 λ")
			.SetData(6, 1, "(7)曲り部のζB")
			.SetData(7, 1, "(8)曲り部の個数")
			.SetData(8, 0, "          (ｲ)")
			' Formula label for (ｲ). For example, λ 0.02, L 10, D 0.2, ζB 0.3, two bends, Pv 50
			' and Q equal to Qs give (0.02×10/0.2 + 0.3×2)×50 = (1.0 + 0.6)×50 = 80.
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
			
			' Only fixed cells merge, so repeated label text in columns 0 and 1 joins vertically
			' while value cells stay separate.
			.AllowMerging = AllowMergingEnum.FixedOnly
			.Cols(0).AllowMerging = True
			.Cols(1).AllowMerging = True
			
		End With


        ' Placing txtZeta over lblP lets chkZetaHand swap the two in place just by toggling
        ' Visible.
        With txtZeta
            .Left = lblP.Left
            .Visible = False
            .ImeMode = Windows.Forms.ImeMode.Off
        End With

        '標準リストに戻す
        With chkKikiListPes
            .Checked = False

            ' The "back to standard list" box appears only in eco mode and is disabled when the
            ' plan group is 1.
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
	
	Private Function ApplyData() As Boolean
        Return True
	End Function
	
	''' <summary>
	''' Validates the chosen duct kind against the bore, loads its coefficients from the master,
	''' locks or unlocks the coefficient boxes, and then recalculates on the current notch. It exits
	''' without doing anything while Tag is still "Initialize", which covers the combo fills done
	''' during Load.
	''' </summary>
	Private Sub cboSyu_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSyu.SelectedIndexChanged
		
		Dim i As Short
		Dim strDuctCode As String
		Dim dblMas, dblP1 As Single
		Dim intTeigi As Short
		Dim strMsg As String
		Dim sngKokei As Single
		
		i = cboSyu.SelectedIndex
		strDuctCode = lstSyurui.Items.Item(i)
		
		sngKokei = msngKokei
		dblMas = 0
		dblP1 = 0
		intTeigi = 0
		If Me.Tag = "Initialize" Then Exit Sub
		
		strMsg = ""
		' chkDuctHin gets the bore back as an integer (msngKokei × 1000); when it refuses, strMsg
		' carries the reason and the previous selection state is kept.
		If chkDuctHin(strDuctCode, CShort(sngKokei * 1000), strMsg) = False Then
			'選択できない
			MsgBox(strMsg, MsgBoxStyle.Information, "ﾀﾞｸﾄ種類選択")
		Else
			'選択できる
			mintSyu = cboSyu.SelectedIndex
			mstrDuctSyu = lstSyurui.Items.Item(mintSyu)
			
			Call GetDuctMas(strDuctCode, sngKokei, dblMas, dblP1)
			' A P1 of zero means the master has no coefficients for this duct and bore, so both
			' boxes stay editable for direct entry.
			If dblP1 = 0 Then
				'データなし　６万以上
				intTeigi = 1
			End If
			txtInput(0).Text = dblP1
			txtInput(1).Text = dblMas
			If intTeigi = 0 Then
				txtInput(InputCode.mcintMas).ReadOnly = True
				txtInput(InputCode.mcintP1).ReadOnly = True
			Else
                txtInput(InputCode.mcintMas).ReadOnly = False
                txtInput(InputCode.mcintP1).ReadOnly = False
            End If

            '強ノッチを押して計算する
            If gintNoch = 0 Then gintNoch = 1

            '機器に選ばれているノッチ数があるかないか確認する
            If cmdNoti(gintNoch - 1).Enabled = False Then
                ' Steps forward by one notch only: gintNoch 1 with cmdCalc_0 disabled becomes 2,
                ' and cmdCalc_1 is used.
                gintNoch = gintNoch + 1
            End If

            ' The button is passed as the sender because cmdCalc_Click derives the notch index
            ' from the sender's Name.
            cmdCalc_Click(cmdNoti(gintNoch - 1), New System.EventArgs())

            '終わりの処理
            If intTeigi = 0 Then
				' Focus goes to the length box when the coefficients came from the master,
				' otherwise to the first coefficient box.
				txtInput(2).Focus()
			Else
                txtInput(0).Focus()
            End If
        End If
	End Sub
	
	''' <summary>
	''' Checks, in order, the two coefficient boxes, that a result exists in lblQ1, and for
	''' hand-entered ζ that 0 &lt; ζ &lt; 99 (both ends excluded, so 99 is rejected). It then marks
	''' the current side's button Tag "End" and closes the form.
	''' </summary>
	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
		Dim strMsg As String
		Dim sngZeta As Single
		'ダクトmasから
		strMsg = ""
		If CSngSafty(txtInput(InputCode.mcintMas).Text) = 0 Then
			strMsg = "ダクトのλ値が設定されていません。" & vbCrLf & "ダクト種類を選択しなおしてください。"
			MsgBox(strMsg, MsgBoxStyle.Information, "ダクト計算")
			txtInput(InputCode.mcintMas).Focus()
		ElseIf CSngSafty(txtInput(InputCode.mcintP1).Text) = 0 Then 
			strMsg = "ダクトの損失係数ζ が設定されていません。" & vbCrLf & "ダクト種類を選択しなおしてください。"
			MsgBox(strMsg, MsgBoxStyle.Information, "ダクト計算")
			txtInput(InputCode.mcintP1).Focus()
		ElseIf CSngSafty(lblQ1.Text) = 0 Then 
			strMsg = "ノッチボタンを押してください。" & vbCrLf & "　ダクト計算がされていません。"
			MsgBox(strMsg, MsgBoxStyle.Information, "ダクト計算")
			' Returns focus to the notch last used on the current side.
			cmdNoti(mintLH(mintMode)).Focus()
			
		Else
			If mintZetaHand = 1 Then
				sngZeta = CSngSafty(Me.txtZeta.Text)
				If Not (sngZeta > 0 And sngZeta < 99) Then
					Call MsgBox("フード ζ 値を確認してください。" & vbCrLf & "　0 < 「ζ値」 < 99　の値をセットしてください。", MsgBoxStyle.Information, "ζ 値確認")
					Me.txtZeta.Focus()
					Exit Sub
				End If
			End If
			If ApplyData() = False Then Exit Sub

            cmdQhi(mintMode).Tag = "End"
            ' For type 13 with the SA button shown, both sides must be finished before closing. If
            ' SA is still untagged, this switches to SA and leaves the form open.
            If mintKikiType = 13 And cmdQhi(1).Visible = True Then
                If mintApplySw = 1 Then Exit Sub

                If Trim(cmdQhi(1).Tag) = "" Then
                    cmdQhi_Click(cmdSA, New System.EventArgs())
                    Exit Sub
                End If

                ' If the sides used different notches, this switches to RA without asking, copies
                ' the SA notch into the RA slot and recalculates RA. The nested apply, made with
                ' mintApplySw at 1, only tags and returns, and the outer call then closes the
                ' form.
                If mintLH(0) <> mintLH(1) Then
                    mintApplySw = 2
                    cmdQhi_Click(cmdRA, New System.EventArgs())
                    mintLH(0) = mintLH(1)
                    mintNoti_On = 1
                    cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
                    mintApplySw = 1
                    cmdApply_Click(cmdApply, New System.EventArgs())
                    mintApplySw = 0
                End If
            End If
            Me.Close()
        End If
    End Sub
	
	''' <summary>
	''' Any notch button receiving focus, even by tabbing, arms the next calculation to solve for
	''' the operating point.
	''' </summary>
	Private Sub cmdCalc_0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCalc_2.GotFocus, cmdCalc_0.GotFocus, cmdCalc_1.GotFocus, cmdCalc_4.GotFocus, cmdCalc_3.GotFocus, cmdCalc_7.GotFocus, cmdCalc_6.GotFocus, cmdCalc_5.GotFocus, cmdCalc_9.GotFocus, cmdCalc_8.GotFocus
		mintNoti_On = 1
	End Sub
	
	''' <summary>
	''' Maps the sender's Name to a notch index, highlights that button, and reads the five inputs.
	''' It chooses the curve side, runs a base CalcDuctPipe pass and fetches the notch's PQ points.
	''' If armed, it fits a spline, takes the flow from mPQ_Plot, recomputes pressure at that flow,
	''' and shows both in lblQ1 and lblP1.
	''' </summary>
	Public Sub cmdCalc_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdCalc_2.Click, cmdCalc_0.Click, cmdCalc_1.Click, cmdCalc_4.Click, cmdCalc_3.Click, cmdCalc_7.Click, cmdCalc_6.Click, cmdCalc_5.Click, cmdCalc_9.Click, cmdCalc_8.Click
		Dim Index As Short
		Dim sngPs As Single
		Dim dblMas, dblP1, dblDlen, dblq0 As Single
        Dim intDpos As Short
        Dim sngQ As Single
		Dim sngQ1 As Single
		Dim intScrnIndex As Short
		Dim intIndex As Short
		Dim sngX(50), sngY(50), sngZ(6) As Single
        Dim intHz As Short
        Dim sngQ1flg As Single
        Dim sngPflg As Single
        Dim sngP0 As Single

        ' A sender whose Name matches none of the cases leaves Index at 0, i.e. notch 1.
        Select Case Sender.name
            Case "cmdCalc_0"
                Index = 0
            Case "cmdCalc_1"
                Index = 1
            Case "cmdCalc_2"
                Index = 2
            Case "cmdCalc_3"
                Index = 3
            Case "cmdCalc_4"
                Index = 4
            Case "cmdCalc_5"
                Index = 5
            Case "cmdCalc_6"
                Index = 6
            Case "cmdCalc_7"
                Index = 7
            Case "cmdCalc_8"
                Index = 8
            Case "cmdCalc_9"
                Index = 9
        End Select

        'ﾉｯﾁが変わった時の計算結果確認
        SelectNoti = CShort(Index + 1)
        gintNoch = SelectNoti

        ' Only buttons up to cboNotch's item count are recoloured: the selected notch is
        ' highlighted and the others are reset.
        For intScrnIndex = 0 To CShort(cboNotch.Items.Count - 1)
            If (intScrnIndex = (SelectNoti - 1)) Then
                cmdNoti(intScrnIndex).BackColor = Color.LightSalmon
            Else
                cmdNoti(intScrnIndex).BackColor = System.Windows.Forms.Control.DefaultBackColor
            End If
        Next

        dblMas = CSngSafty(txtInput(InputCode.mcintMas).Text)
        dblP1 = CSngSafty(txtInput(InputCode.mcintP1).Text)
        dblDlen = CSngSafty(txtInput(InputCode.mcintDlen).Text)
        intDpos = CIntSafty(txtInput(InputCode.mcintDpos).Text)
        dblq0 = CSngSafty(txtInput(InputCode.mcintq0).Text)

        ' Picks the curve side: side 1 always for pipe-all-in flags, the current mode for type 13
        ' or tent-in flags, and side 0 otherwise.
        If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
            intIndex = 1
        ElseIf mintKikiType = 13 Then
            intIndex = mintMode
        ElseIf IsTen_In(mintKikiFlg_N) = 1 Then
            intIndex = mintMode
        Else
            intIndex = 0
        End If

        gintCalcTei = 1

        ' Only the first three notches get a letter. For M and L the defined airflow is forced to
        ' 0, so it applies only at H; indexes 3-9 keep the previous letter and the typed q0.
        Select Case Index
            Case 0
                gstrNoch = "H"
            Case 1
                gstrNoch = "M"
                dblq0 = 0
            Case 2
                gstrNoch = "L"
                dblq0 = 0
        End Select

        mintLH(mintMode) = Index

        ' Pipe-all-in calculations always use side 1, so the notch is recorded there too; mode 0
        ' with Index 2 sets both slots to 2.
        If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
            mintLH(intIndex) = Index
        End If

        Call CalcDuctPipe(MODE_ZERO, intIndex, dblq0, sngPs)
        ' The pressure from the base pass is replaced by the P1 box value before the first
        ' display.
        sngPs = CSngSafty(txtInput(InputCode.mcintP1).Text)

        Call DisplayPQPipeSpline(MODE_ZERO, Trim(lblHinban.Text), intIndex, dblq0, CSngSafty((lblP1.Text)))

        intHz = L_W.Hz
        ' Fills sngX/sngY (up to 51 points) with the selected notch's PQ curve at the plan's
        ' frequency.
        Call GetPqPointSpline(SelectNoti, intHz, intIndex, sngX, sngY, lblHinban.Text, sngQ, sngP0, MODE_ONE)

        sngQ1 = CSngSafty((txtCalQ.Text))
        ' The flow returned by mPQ_Plot becomes Q1; the second CalcDuctPipe pass then returns the
        ' pressure at that flow, and both are shown to two decimals.
        If mintNoti_On = MODE_ONE Then
            mSpline(sngX, sngY)
            Call mPQ_Plot(sngX, sngY, sngQ1flg, sngPflg)
            sngQ1 = sngQ1flg
            Call CalcDuctPipe(MODE_ONE, intIndex, sngQ1, sngPs)
            Call DisplayPQPipeSpline(MODE_ONE, Trim(lblHinban.Text), intIndex, sngQ1, sngPs)
            lblQ1.Text = Format(sngQ1, "0.00")
            lblP1.Text = Format(sngPs, "0.00")
        Else
            ' Without arming, the results are blanked, so cmdApply will refuse with the "press a
            ' notch" message until a notch is pressed.
            sngQ1 = 0
            sngPs = 0
            Call DisplayPQPipeSpline(MODE_ONE, Trim(lblHinban.Text), intIndex, sngQ1, sngPs)
            lblQ1.Text = ""
            lblP1.Text = ""
        End If
	
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' Disarms so the next calculation only solves again after another arm.
        mintNoti_On = MODE_ZERO
        cmdApply.Enabled = True

        If mintTestChg = 1 Then
            '入力中の再計算ではフォーカスを移動しない
        Else
            cmdApply.Focus()
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switches between RA (cmdRA, 0) and SA (cmdSA, 1); pressing the active side does nothing. If
    ''' results are pending it first offers to apply them, then records the side, recolours the
    ''' buttons, sets SelectRASA and reloads through GetData.
    ''' </summary>
    Private Sub cmdQhi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSA.Click, cmdRA.Click

        Dim Index As Short
        Select Case sender.name
            Case "cmdRA"
                Index = 0
            Case "cmdSA"
                Index = 1
        End Select
        If Me.mintMode = Index Then Exit Sub

        If Me.cmdApply.Enabled = True Then
            If mintApplySw = 2 Then
            Else
                ' With mintApplySw at 1, the nested apply returns before closing in the type-13
                ' case.
                If MsgBox("計算結果を適用しますか？" & vbCrLf, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                    mintApplySw = 1
                    Me.cmdApply_Click(Me.cmdApply, New System.EventArgs())
                    mintApplySw = 0
                End If
            End If
        End If

        '１次、２次ダクトを保存
        mintMode = Index

        Select Case Index
            Case 0
                cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
                cmdQhi(1).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
            Case 1
                cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
                cmdQhi(1).BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
        End Select
        SelectRASA = Index
        GetData()

    End Sub

    ''' <summary>
    ''' Its body runs only on the first activation, while Tag is still "Initialize". It reads the
    ''' bore and a default duct code, sets which side buttons show, clears Tag, loads data through
    ''' GetData, checks that the saved duct kind is in the current list, and selects it in cboSyu.
    ''' </summary>
    Private Sub frmHinPQDuct_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        Dim strHinban(3) As String
        Dim strReturn As String
        Dim intGetKikiFlg_N As Integer
        Dim intJ As Short
        Dim strDuctCode As String = ""

        'ウインドウがアクティブになったとき
        If Me.Tag = "Initialize" Then
            cmdApply.Enabled = False
            mintZetaHand = 0

            'データ表示
            Me.lblKiki.Text = mstrKikiType
            Me.lblHinban.Text = mstrHinban
            strReturn = GetMainPN(lblHinban.Text)

            Me.lblFDHinban.Text = mstrFDHinban

            cmdQhi(1).Visible = False

            Dim strChkHin As String
            Dim intI As Short
            Dim strKenka As String

            strChkHin = ""
            strChkHin = GetMainPN(mstrHinban) '質量検索用に変換

            ' Single quotes in the part number are doubled so they stay inside the SQL literal;
            ' only the first matching row is used.
            gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & Replace(strChkHin, "'", "''") & "'" '検索条件を指定
            gdbRDMst = gcmdMst.ExecuteReader() '結果を変数にセット
            If gdbRDMst.HasRows = False Then
                msngKokei = 0
            Else
                Do While gdbRDMst.Read()
                    ' Kokei is converted to an integer and then divided by 1000, e.g. 150 gives
                    ' 0.15.
                    msngKokei = CIntSafty(gdbRDMst("Kokei").ToString) / 1000
                    Exit Do
                Loop
            End If
            gdbRDMst.Close()
            intGetKikiFlg_N = GetKikiFlg_N(strChkHin) '機器フラグ取得

            'ダクト種類が無かった場合のためにダクト種類を持っておく
            gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & intGetKikiFlg_N & " Order by KikiFlg_N" '検索条件を指定
            gdbRDMst = gcmdMst.ExecuteReader() '結果を変数にセット
            Do While gdbRDMst.Read()
                strDuctCode = gdbRDMst("DuctCode").ToString
                Exit Do
            Loop
            gdbRDMst.Close()
            ' When tblKikiFlg gives no code, the flag tests run in sequence and later matches
            ' overwrite earlier ones; a flag matching both IsKityou_51 and IsTyuukan ends up "F0".
            If strDuctCode = "" Then
                strDuctCode = ""
                If IsKityou_51(intGetKikiFlg_N) = 1 Then
                    strDuctCode = "D0"
                End If
                If IsKityou_53(intGetKikiFlg_N) = 1 Then
                    strDuctCode = "D0"
                End If
                If IsKityou_52(intGetKikiFlg_N) = 1 Then
                    strDuctCode = "F0"
                End If
                If IsQhi_All(intGetKikiFlg_N) = 1 Then
                    strDuctCode = "Z9"
                End If
                If IsPaipe_All(intGetKikiFlg_N) = 1 Then
                    strDuctCode = "Z0"
                End If
                If IsTyuukan(intGetKikiFlg_N) = 1 Then
                    strDuctCode = "F0"
                End If
            End If

            ' Types 4 and 5/10 with the matching flags show only the SA button and start on side
            ' 1; type 13 shows both.
            Select Case mintKikiType
                Case 4 '換気扇
                    If mintKikiFlg_N = 3 Then
                        cmdQhi(0).Visible = False
                        cmdQhi(1).Visible = True
                        cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
                        mintMode = 1
                    End If
                Case 5, 10 'テント系、ＯＡｃｏｏｌ
                    If IsTen_In(mintKikiFlg_N) = 1 Then
                        cmdQhi(0).Visible = False
                        cmdQhi(1).Visible = True
                        cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
                        mintMode = 1
                    End If
                Case 13 '１５Ｋ・中間チャンバー
                    cmdQhi(1).Visible = True
            End Select

            If mintSyu = 6 Then
                Me.txtInput(0).Focus()
            Else
                Me.txtInput(2).Focus()
            End If

            ' SelectRASA must match mintMode before GetData, because GetZeta chooses its column
            ' from it.
            SelectRASA = mintMode

            ' Clearing Tag here lets the text and selection handlers act from now on;
            ' ReadDuctPipeData's mintRevSw of -1 still blocks recalculation while it fills the
            ' boxes.
            Me.Tag = ""
            mstrDuctSyu = ""

            Call GetData()

            intI = 0
            strKenka = ""

            '標準リストに戻すでの対応
            If (mintRevSw = MODE_ONE) Then
                If mstrDuctSyu <> "" Then
                    intI = -1
                    For intJ = 0 To cboSyu.Items.Count - 1
                        If lstSyurui.Items.Item(intJ) = mstrDuctSyu Then
                            intI = intJ
                            Exit For
                        End If
                    Next
                End If

                If intI = -1 Then
                    Call MsgBox("客先仕様に無いダクト種類を使用しています。" & vbCrLf & _
                                           "「標準リストに戻す」をONにします。", MsgBoxStyle.Information, "ダクト種類")
                    strKenka = mstrDuctSyu
                    chkKikiListPes.Checked = True
                    mstrDuctSyu = strKenka
                End If

            End If

            ' Falls back to the master default code; if no list entry matches, mintSyu keeps its
            ' previous value.
            If mstrDuctSyu = "" Then mstrDuctSyu = strDuctCode
            For intJ = 0 To cboSyu.Items.Count - 1
                If lstSyurui.Items.Item(intJ) = mstrDuctSyu Then
                    mintSyu = intJ
                    Exit For
                End If
            Next
            ' Setting SelectedIndex raises cboSyu_SelectedIndexChanged (Tag is now empty) only
            ' when the index actually changes.
            cboSyu.SelectedIndex = mintSyu

            'ダクト種類時の初回表示
            If mintSyu > 0 And txtInput(InputCode.mcintMas).ReadOnly = False Then
                cboSyu_SelectedIndexChanged("cboSyu", New System.EventArgs())
            End If

        End If

    End Sub

    Private Sub frmHinPQDuct_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		' Tag is set before InitilizeControls so combo events raised while filling lists exit
		' early.
		Me.Tag = "Initialize"
		
		InitilizeControls()

		mintMode = 0

    End Sub

    ''' <summary>
    ''' Enter or Down rewrites the box with its numeric value and moves to the next box; from the
    ''' bend-count box it jumps to the first notch button. Up moves back, and from the first box it
    ''' goes to cboSyu. Rewriting the text can raise TextChanged and a recalculation.
    ''' </summary>
    Private Sub txtInput_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInput_0.KeyDown, txtInput_1.KeyDown, txtInput_2.KeyDown, txtInput_3.KeyDown, txtInput_4.KeyDown
        Dim intKey, intShift As Short
        Dim Index As Short

        'KeyDownイベント
        intKey = e.KeyCode
        intShift = e.KeyData \ &H10000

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
        End Select

        Select Case intKey
            Case Keys.Return, Keys.Down
                txtInput(Index).Text = CSngSafty(txtInput(Index).Text)
                If Index = InputCode.mcintDpos Then
                    cmdNoti(0).Focus()
                Else
                    txtInput(Index + 1).Focus()
                End If

            Case Keys.Up
                txtInput(Index).Text = CSngSafty(txtInput(Index).Text)
                If Index = 0 Then
                    cboSyu.Focus()
                Else
                    txtInput(Index - 1).Focus()
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Accepts only digits, backspace and the period; all other keys, including minus, are
    ''' discarded, and several periods are still allowed.
    ''' </summary>
    Private Sub txtInput_0_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInput_0.KeyPress, txtInput_1.KeyPress, txtInput_2.KeyPress, txtInput_3.KeyPress, txtInput_4.KeyPress, txtZeta.KeyPress
        Dim intKeyAscii As Integer

        intKeyAscii = Asc(e.KeyChar)

        Select Case e.KeyChar
            Case "0"c To "9"c, ChrW(8), "."c

            Case Else
                e.Handled = True
        End Select

    End Sub

    ''' <summary>
    ''' After initialisation, any input change reruns the calculation on the current side's stored
    ''' notch, except while a record is loading (mintRevSw -1).
    ''' </summary>
    Private Sub txtInput_0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInput_0.TextChanged, txtInput_1.TextChanged, txtInput_2.TextChanged, txtInput_3.TextChanged, txtInput_4.TextChanged

        Dim strText As String
        Dim strTextData() As String = {}

        If Me.Tag = "" Then
            '２次ダクトの長さを再計算
            If CIntSafty(AnsiRightB(sender.name, 1)) = InputCode.mcintDlen Then
                '小数点下は４桁まで
                strText = sender.text
                strTextData = strText.Split(CChar("."))
                If strTextData.Length > 1 Then
                    If strTextData(1).Length > 4 Then
                        Call MsgBox("ﾀﾞｸﾄ長さは 小数点以下4桁以内にしてください。", MsgBoxStyle.Information, "ﾀﾞｸﾄ長さ")
                        Me.txtInput(InputCode.mcintDlen).Focus()
                        Exit Sub
                    End If
                End If

            End If
            
            If mintRevSw = -1 Then
            Else
            	' Because mintNoti_On is normally MODE_ZERO at this point, the rerun blanks lblQ1
            	' and lblP1, and Apply then asks for a notch press.
            	mintTestChg = 1
            	'cmdNoti_ClickとcmdCalc_Clickは同じことをしているため、cmdCalc_Clickだけをよぶ
            	cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
            	mintTestChg = 0
            End If
        End If

    End Sub

    Private Sub txtzeta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZeta.TextChanged
        ' Changing ζ invalidates the displayed result, so it is blanked and a notch must be
        ' pressed again.
        If Me.Tag = "" Then
            lblQ1.Text = ""
            lblP1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Loads the saved duct inputs for the main form's current row. Rows of flexSelect are keyed by
    ''' columns 10 and 39 with KikiType 0; rows of flexOther by column 13 with sub id 0 and KikiType
    ''' 1. A missing record or a different part number clears the inputs and leaves both flags at
    ''' MODE_ZERO.
    ''' </summary>
    Private Sub ReadDuctPipeData()
        Dim intRoomID As Short
        Dim intRoomIDSub As Short
        Dim strDuctCodeOther As String = ""
        Dim intKikiType As Short = 0
        '自動更新判定用コマンドスイッチ
        mintNoti_On = 0

        mintRevSw = -1 'リバースカーソルSW

        Select Case gintHinbanSw
            Case 0
                intRoomID = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 10))
                intRoomIDSub = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 39))
                intKikiType = 0
            Case 1
                intRoomID = CIntSafty(frmMain.flexOther(frmMain.flexOther.Row, 13))
                intRoomIDSub = 0
                intKikiType = 1
        End Select

        Me.txtZeta.Text = ""
        Me.txtZeta.Tag = ""

        gcmd.CommandText = "SELECT * FROM tblDuctPipe" & _
                   " WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub
        gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & intKikiType
        gdbRD = gcmd.ExecuteReader()

        If gdbRD.HasRows = False Then
            txtInput(2).Text = ""
            txtInput(3).Text = ""
            txtInput(4).Text = ""
            lblQ1.Text = ""
            cmdQhi(mintMode).Tag = ""
            mintNoti_On = MODE_ZERO
            mintRevSw = MODE_ZERO
        Else
            Do While gdbRD.Read()
                ' Inside the loop a failing statement is skipped, so a missing or unconvertible
                ' column leaves that box as it was.
                On Error Resume Next
                If Trim$(gdbRD("Hinban").ToString()) <> Trim$(lblHinban.Text) Then
                    '品番が違う場合
                    txtInput(2).Text = ""
                    txtInput(3).Text = ""
                    txtInput(4).Text = ""
                    lblQ1.Text = ""

                    cmdQhi(mintMode).Tag = ""
                    mintNoti_On = MODE_ZERO
                    mintRevSw = MODE_ZERO
                Else
                    ' And binds tighter than Or, so this reads (type 13 and side 1) or (tent-in
                    ' and side 1); those cases use the _1 columns.
                    If mintKikiType = 13 And mintMode = 1 Or _
                       ((IsTen_In(mintKikiFlg_N) = 1) And mintMode = 1) Then
                        ' A blank Syu_1 means the secondary side was never saved; only length and
                        ' bend count are cleared, and the flags are still set to MODE_ONE below.
                        If Trim(gdbRD("Syu_1").ToString()) = "" Then
                            txtInput(2).Text = ""
                            txtInput(3).Text = ""
                        Else
                            mstrDuctSyu = ""
                            On Error Resume Next
                            mstrDuctSyu = gdbRD("DuctCode_1").ToString()
                            On Error GoTo 0
                            ' Without a stored code, the code is derived from the stored duct name
                            ' through GetDuctCodeNon.
                            If mstrDuctSyu = "" Then
                                strDuctCodeOther = gdbRD("Syu_1").ToString()
                                mstrDuctSyu = GetDuctCodeNon(strDuctCodeOther)
                            End If

                            ' Four stored codes are mapped to other codes before Activated
                            ' searches lstSyurui for them.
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
                            ' The combo shows the stored name, while mstrDuctSyu keeps the code
                            ' that Activated later uses to pick the index.
                            cboSyu.Text = gdbRD("Syu_1").ToString()
                            txtInput(InputCode.mcintMas).Text = gdbRD("Mas_1")
                            txtInput(InputCode.mcintP1).Text = gdbRD("P1_1")
                            txtInput(InputCode.mcintDlen).Text = gdbRD("Dlen_1")
                            txtInput(InputCode.mcintDpos).Text = gdbRD("Dpos_1")
                            ' Both the q0 box and lblQ1 take EffectQ at two decimals, e.g. 3.456
                            ' gives "3.46".
                            txtInput(InputCode.mcintq0).Text = Format(CSngSafty(gdbRD("EffectQ").ToString), "0.00")
                            lblQ1.Text = Format(CSngSafty(gdbRD("EffectQ").ToString), "0.00")
                            If IsDBNull(gdbRD("LH_1")) = False Then
                                mintLH(mintMode) = CIntSafty(gdbRD("LH_1"))
                            Else
                                mintLH(mintMode) = -1
                            End If

                            'txtZetaの表示
                            If Me.mintZetaHand = 1 Then
                                Me.txtZeta.Text = CSngSafty(gdbRD("zetaB1_1").ToString())
                                Me.txtZeta.Tag = CSngSafty(gdbRD("zetaB1_1").ToString())
                            End If

                        End If

                    Else
                        mstrDuctSyu = ""
                        On Error Resume Next
                        mstrDuctSyu = gdbRD("DuctCode").ToString()
                        On Error GoTo 0
                        If mstrDuctSyu = "" Then
                            strDuctCodeOther = gdbRD("Syu").ToString()
                            mstrDuctSyu = GetDuctCodeNon(strDuctCodeOther)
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

                        cboSyu.Text = gdbRD("Syu").ToString()
                        txtInput(InputCode.mcintMas).Text = gdbRD("Mas")
                        txtInput(InputCode.mcintP1).Text = gdbRD("P1")
                        txtInput(InputCode.mcintDlen).Text = gdbRD("Dlen")
                        txtInput(InputCode.mcintDpos).Text = gdbRD("Dpos")
                        txtInput(InputCode.mcintq0).Text = Format(CSngSafty(gdbRD("EffectQ").ToString), "0.00")

                        lblQ1.Text = Format(CSngSafty(gdbRD("EffectQ").ToString), "0.00")
                        If IsDBNull(gdbRD("LH")) = False Then
                            mintLH(mintMode) = CIntSafty(gdbRD("LH").ToString())
                        Else
                            mintLH(mintMode) = -1
                        End If
                        'txtZetaの表示
                        If Me.mintZetaHand = 1 Then
                            Me.txtZeta.Text = CSngSafty(gdbRD("zetaB1").ToString())
                            Me.txtZeta.Tag = CSngSafty(gdbRD("zetaB1").ToString())
                        End If

                    End If
                    ' A matched record arms the recalculation in GetData and the list-membership
                    ' check in Activated.
                    mintNoti_On = MODE_ONE
                    mintRevSw = MODE_ONE
                End If
                On Error GoTo 0
            Loop
        End If
        gdbRD.Close()
    End Sub

    'データーをDBへ更新
    Private Sub UpdateDuctPipeData(ByRef sngQ As Single, ByRef sngEffect As Single)

        ' Writes the current inputs to tblDuctPipe for the grid row. A row without a RoomID first
        ' gets a new one, written back into the grid. Secondary-capable types keep an existing
        ' record so the other side's columns survive; other types delete and re-insert it. A
        ' single UPDATE then sets the side's columns.
        Dim i As Short
        Dim intRoomID As Short
        Dim intRoomIDSub As Short
        Dim intKikiType As Short = 0
        Dim intRoomIDBase As Integer
        Dim intRoomIDRow As Integer

        'ROOMIDの最大値を取得する
        gcmd.CommandText = "SELECT * FROM tblRoom ORDER BY RoomID ASC;"
        gdbRD = gcmd.ExecuteReader()
        If gdbRD.HasRows = False Then
            intRoomIDBase = 0
        Else
            Do While gdbRD.Read()
                intRoomIDBase = CInt(gdbRD("RoomID"))
            Loop
        End If
        gdbRD.Close()

        Select Case gintHinbanSw
            Case 0
                ' Grid values also count: with a database maximum of 9 and a grid value of 12 the
                ' base becomes 12, so a new row gets 13.
                For i = 3 To frmMain.flexSelect.Rows.Count - 1
                    intRoomIDRow = CIntSafty(frmMain.flexSelect(i, 10))
                    If Not (intRoomIDRow < intRoomIDBase) Then
                        intRoomIDBase = intRoomIDRow
                    End If
                Next i
            Case 1
                For i = 1 To frmMain.flexOther.Rows.Count - 1
                    intRoomIDRow = CIntSafty(frmMain.flexOther(i, 13))
                    If Not (intRoomIDRow < intRoomIDBase) Then
                        intRoomIDBase = intRoomIDRow
                    End If
                Next i
        End Select

        Select Case gintHinbanSw
            Case 0
                intRoomID = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 10))
                intRoomIDSub = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 39))
                intKikiType = 0
            Case 1
                intRoomID = CIntSafty(frmMain.flexOther(frmMain.flexOther.Row, 13))
                intRoomIDSub = 0
                intKikiType = 1
        End Select
        
		If intRoomID = 0 Then        'IDが無い場合（一覧表になくQ計算で新たに登録する場合）に一覧表にIDを付与する
            intRoomIDBase = intRoomIDBase + 1
            Select Case gintHinbanSw
                Case 0
                    frmMain.flexSelect.SetData(frmMain.flexSelect.Row, 10, CStr(intRoomIDBase))
                Case 1
                    frmMain.flexOther.SetData(frmMain.flexOther.Row, 13, CStr(intRoomIDBase))
                    intRoomIDSub = 0
            End Select
            intRoomID = CIntSafty(intRoomIDBase) '上記でIDに値が入ったので再セットする
        End If

        '２次ダクトレコード有り、なしの判断
        If mintKikiType = 13 Or IsTen_In(mintKikiFlg_N) = 1 Then
            gcmd.CommandText = "SELECT * FROM tblDuctPipe" & _
                " WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub
            gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & intKikiType
            gdbRD = gcmd.ExecuteReader()

            If gdbRD.HasRows = False Then
                '追加
                i = 1
            Else
                i = 0
            End If
            gdbRD.Close()

            ' From here on, a failing statement is skipped and execution continues with the next
            ' one.
            On Error Resume Next
            '追加時は、INSERT文
            If i = 1 Then
				gcmd.CommandText = "INSERT INTO tblDuctPipe (RoomID,RoomIDSub,KikiType) VALUES (" & intRoomID & "," & intRoomIDSub & "," & intKikiType & ")"
                i = gcmd.ExecuteNonQuery()
            End If
        Else
            'DELETE
            gcmd.CommandText = "DELETE FROM tblDuctPipe" & _
                " WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub
            gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & intKikiType
            i = gcmd.ExecuteNonQuery()
            On Error Resume Next
			gcmd.CommandText = "INSERT INTO tblDuctPipe (RoomID,RoomIDSub,KikiType) VALUES (" & intRoomID & "," & intRoomIDSub & "," & intKikiType & ")"
            i = gcmd.ExecuteNonQuery()
        End If
        ' The ? marks are added in the same order as their parameters, which positional binding
        ' relies on; numbers are concatenated as text.
        gcmd.Parameters.Clear()
        gcmd.CommandText = "UPDATE tblDuctPipe SET " & _
            "Hinban =?,"
        gcmd.Parameters.AddWithValue("@Hinban", Trim(lblHinban.Text))

        If Trim(lblFDHinban.Text) <> "" Then
            gcmd.CommandText = gcmd.CommandText & _
                " HinbanB1 =?,"
            gcmd.Parameters.AddWithValue("@HinbanB1", Trim(lblFDHinban.Text))
        End If
        gcmd.CommandText = gcmd.CommandText & _
                " KikiFlg =" & mintKikiType & ","

        If mintKikiType = 13 And mintMode = 1 Or _
           ((IsTen_In(mintKikiFlg_N) = 1) And mintMode = 1) Then
            gcmd.CommandText = gcmd.CommandText & _
                " Syu_1 =?,"
            gcmd.Parameters.AddWithValue("@Syu_1", Trim(cboSyu.Text))
            gcmd.CommandText = gcmd.CommandText & _
                  " Mas_1 =" & CSngSafty(txtInput(InputCode.mcintMas).Text) & ","
            gcmd.CommandText = gcmd.CommandText & _
                  " P1_1 =" & CSngSafty(txtInput(InputCode.mcintP1).Text) & ","
            gcmd.CommandText = gcmd.CommandText & _
                  " Dlen_1 =" & CSngSafty(txtInput(InputCode.mcintDlen).Text) & ","
            gcmd.CommandText = gcmd.CommandText & _
                  " Dpos_1 =" & CIntSafty(txtInput(InputCode.mcintDpos).Text) & ","
            gcmd.CommandText = gcmd.CommandText & _
                  " LH_1 =" & CStr(mintLH(1)) & ","

            gcmd.CommandText = gcmd.CommandText & _
                 " Effect_1 =" & sngEffect & ","
            gcmd.CommandText = gcmd.CommandText & _
                    " DuctCode_1 =?,"
            gcmd.Parameters.AddWithValue("@DuctCode_1", Trim(mstrDuctSyu))

            'txtZetaの更新
            If Me.mintZetaHand = 1 Then
                gcmd.CommandText = gcmd.CommandText & _
                      " zetaB1_1 =" & CSngSafty(Me.txtZeta.Text) & ","
            Else
                gcmd.CommandText = gcmd.CommandText & _
                      " zetaB1_1 =0,"
            End If
        Else
            gcmd.CommandText = gcmd.CommandText & _
                " Syu =?,"
            gcmd.Parameters.AddWithValue("@Syu", Trim(cboSyu.Text))
            gcmd.CommandText = gcmd.CommandText & _
                  " Mas =" & CSngSafty(txtInput(InputCode.mcintMas).Text) & ","
            gcmd.CommandText = gcmd.CommandText & _
                  " P1 =" & CSngSafty(txtInput(InputCode.mcintP1).Text) & ","
            gcmd.CommandText = gcmd.CommandText & _
                  " Dlen =" & CSngSafty(txtInput(InputCode.mcintDlen).Text) & ","
            gcmd.CommandText = gcmd.CommandText & _
                  " Dpos =" & CIntSafty(txtInput(InputCode.mcintDpos).Text) & ","
            ' Pipe-all-in records the notch from slot 1, matching where cmdCalc_Click stores it.
            If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
                gcmd.CommandText = gcmd.CommandText & _
                    " LH =" & CStr(mintLH(1)) & ","
            Else
				gcmd.CommandText = gcmd.CommandText & _
									" LH =" & CStr(mintLH(0)) & ","
			End If
			gcmd.CommandText = gcmd.CommandText & _
				" Effect =" & sngEffect & ","
			gcmd.CommandText = gcmd.CommandText & _
					" DuctCode =?,"
			gcmd.Parameters.AddWithValue("@DuctCode", Trim(mstrDuctSyu))

			'txtZetaの更新
			If Me.mintZetaHand = 1 Then
				gcmd.CommandText = gcmd.CommandText & _
							 " zetaB1 =" & CSngSafty(Me.txtZeta.Text) & ","
			Else
				gcmd.CommandText = gcmd.CommandText & _
							 " zetaB1 =0,"
			End If
		End If

		' Pipe-all-in stores the result only in EffectQ1. Type 13 and tent-in store it in the
		' column of the current side. Other types store EffectQ0 and zero EffectQ1.
		If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
			gcmd.CommandText = gcmd.CommandText & _
									" EffectQ0 =0,"
			gcmd.CommandText = gcmd.CommandText & _
				   " EffectQ1 =" & CSngSafty((lblQ1.Text)) & ","
		Else
			If mintKikiType = 13 Then
				If mintMode = 0 Then
					gcmd.CommandText = gcmd.CommandText & _
					   " EffectQ0 =" & CSngSafty((lblQ1.Text)) & ","
				Else
					gcmd.CommandText = gcmd.CommandText & _
					   " EffectQ1 =" & CSngSafty((lblQ1.Text)) & ","
				End If
			Else
				If IsTen_In(mintKikiFlg_N) = 1 Then
					If mintMode = 0 Then
						gcmd.CommandText = gcmd.CommandText & _
						" EffectQ0 =" & CSngSafty((lblQ1.Text)) & ","
					Else
						gcmd.CommandText = gcmd.CommandText & _
						 " EffectQ1 =" & CSngSafty((lblQ1.Text)) & ","
					End If
				Else
					gcmd.CommandText = gcmd.CommandText & _
						" EffectQ0 =" & CSngSafty((lblQ1.Text)) & ","
					gcmd.CommandText = gcmd.CommandText & _
						 " EffectQ1 =0,"
				End If
			End If
		End If

		If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
			gcmd.CommandText = gcmd.CommandText & _
									 " EffectQ =" & CSngSafty((lblQ1.Text)) & ","
		Else
			' Tent-in writes EffectQ only from side 0, so saving side 1 leaves the stored value as
			' it was.
			If IsTen_In(mintKikiFlg_N) = 1 Then
				If mintMode = 0 Then
					gcmd.CommandText = gcmd.CommandText & _
											" EffectQ =" & sngQ & ","
				End If
			Else
				gcmd.CommandText = gcmd.CommandText & _
									" EffectQ =" & sngQ & ","
			End If
		End If

		' Q0 comes last with no trailing comma, since every earlier fragment ends with one.
		gcmd.CommandText = gcmd.CommandText & _
									" Q0 =" & CSngSafty((lblQ1.Text))

		gcmd.CommandText = gcmd.CommandText & _
				" WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub & " AND KikiType = " & intKikiType

		i = gcmd.ExecuteNonQuery()
		gcmd.Parameters.Clear()
		On Error GoTo 0
	End Sub

    ''' <summary>
    ''' Sets the ζ mode, loads the saved record, shows the curve without duct, and fetches ζ for the
    ''' active side. It then redraws the PQ chart with the defined airflow, chooses the curve side
    ''' as cmdCalc_Click does, and either recalculates at the saved notch or, when there is none,
    ''' blanks the value column and disables Apply.
    ''' </summary>
    Public Sub GetData()
        Dim strHinban(3) As String
        Dim intI As Short
        Dim strMainPN As String
        Dim strMainPN_D As String
        Dim intRet As Short
        Dim intIndex As Short
        Dim sngZetaVal As Single
        Dim strHin As String

		chkZetaHand(Trim(lblFDHinban.Text))

		'２次ダクトデーター取得
		ReadDuctPipeData()

		strHin = lblHinban.Text
		strMainPN_D = GetMainPN_D(strHin)
		strMainPN = GetMainPN(strHin)
		intRet = 0

		Call DisplayPrePQ_NonDuct(strMainPN, intRet)

		' With RA disabled, SA is forced so ζ comes from the SA column.
		If cmdRA.Enabled = False And SelectRASA = 0 Then
			SelectRASA = 1
		End If

		'ζ 値はＤＢ上、ＲＡ用とＳＡ用に分かれている。表示等は、画面の 「RA←→SA」 ボタンに 依存する。
		sngZetaVal = GetZeta(Trim(lblFDHinban.Text), SelectRASA)

		' In hand mode a non-zero txtZeta value is returned as is, so the saved hand value
		' survives this reassignment.
		If Me.mintZetaHand = 1 Then
			Me.txtZeta.Text = sngZetaVal
		Else
			Me.lblP.Text = sngZetaVal
		End If

		'PQ表示
		Call DisplayPQPipeNew(GetMainPN(strHin))

        If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
            intIndex = 1 'スルー
        Else
            If (mintKikiType = 13) Then
                If (mintMode = 0) Then
                    intIndex = 0 '給気
                Else
                    intIndex = 1 '排気
                    ' For type 13 on the secondary side, the primary notch is copied over, e.g.
                    ' slot 0 holding 2 makes slot 1 equal 2.
                    mintLH(1) = mintLH(0)
                End If
            Else

                If IsTen_In(mintKikiFlg_N) = 1 Then
                    If mintMode = 0 Then
                        intIndex = 0
                    Else
                        intIndex = 1
                    End If
                Else
                    intIndex = 0
                End If

            End If
        End If

        gstrNoch = "H"

        'キカイテイギのＱ値が入力されていない時は値なしとする
        If CSngSafty(txtInput(InputCode.mcintq0).Text) = 0 Then
            gintCalcTei = 0 'キカイテイギなし
        Else
            gintCalcTei = 1
        End If

        If Trim(lblHinban.Text) <> "" Then '品番がセットされていない場合を考慮
            strMainPN_D = lblHinban.Text
            strMainPN_D = GetMainPN(lblHinban.Text)

            intRet = 1
            Call DisplayPQPipeSpline(intRet, Trim(lblHinban.Text), intIndex, CSngSafty(txtInput(InputCode.mcintq0).Text), CSngSafty((lblP1.Text)))

        End If

        'ダクトデータが無い場合に再計算する場合には、全てクリアする
        If mintLH(mintMode) = -1 Then
            For intI = 0 To flexDuctCalc.Rows.Count - 1
                flexDuctCalc.SetData(intI, 2, "") ''//Q値
            Next
            cmdApply.Enabled = False
        Else
            If mintRevSw = MODE_ZERO Then
                mintNoti_On = MODE_ZERO
            Else
                mintNoti_On = MODE_ONE
            End If
            ' The stored index selects the sender button, e.g. 1 gives cmdCalc_1, notch 2 "M" with
            ' q0 zeroed.
            Call cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
            cmdApply.Enabled = True
        End If
 
	End Sub
	
	''' <summary>
	''' Three flag values switch to hand-entered ζ and show txtZeta in place of lblP; all others use
	''' lblP.
	''' </summary>
	Public Sub chkZetaHand(ByVal strHinban As String)
		Dim Kikiflg As Integer
		
		Kikiflg = GetKikiFlg_N(strHinban)
		Select Case Kikiflg
			Case 130900, 143400, 151000
				mintZetaHand = 1
				Me.lblP.Visible = False
				Me.txtZeta.Visible = True
			Case Else
				mintZetaHand = 0
				Me.lblP.Visible = True
				Me.txtZeta.Visible = False
		End Select
		
	End Sub
	
	''' <summary>
	''' In hand mode a non-zero txtZeta value wins; otherwise the first tbl_hood row ordered by duct
	''' is used, zetaEA for side 0 and zetaOA otherwise. It returns 0 when no row matches.
	''' </summary>
	Private Function GetZeta(ByVal strHinban As String, ByVal intSA As Short) As Single
		
		Dim i As Short
		Dim sngVal As Single
		Dim intRet As Short
		Dim ZetaHand As Short
		
		ZetaHand = Me.mintZetaHand
		
		GetZeta = 0
		intRet = 0
		i = 0
		
		Select Case ZetaHand
			Case 1 '手入力
				sngVal = CSngSafty(txtZeta.Text)
				If sngVal = 0 Then
				Else
					GetZeta = sngVal
					Exit Function
				End If
		End Select
		
		'スロットル値取得
		gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H='" & Replace(strHinban, "'", "''") & "' Order by duct,Hinban_H" '検索条件を指定
		gdbRDMst = gcmdMst.ExecuteReader()
        Do While gdbRDMst.Read()
            Select Case intSA
                Case 0
                    GetZeta = gdbRDMst("zetaEA")
                Case Else
                    GetZeta = gdbRDMst("zetaOA")
            End Select
            Exit Do
        Loop
        gdbRDMst.Close()

    End Function

    '標準リストに戻すでの対応
    Private Sub chkKikiListPes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkKikiListPes.CheckedChanged

        ' Checked loads the list for group MODE_ONE and unchecked the plan's own group; item 0 is
        ' relabelled because setDuctSyurui refills the combo.
        Dim i As Short = 0

        If chkKikiListPes.Checked = True Then
            i = MODE_ONE
        Else
            i = L_W.PlanGroupNo
        End If

        'ダクト種類の取り込み
        setDuctSyurui(i, cboSyu, lstSyurui)
        cboSyu.Items.Item(0) = "その他(λ、ζ値を直接入力)"

    End Sub

End Class
