' Handles key and text events for the multi-grille duct static-pressure input panel of the form.
' Keys are limited to numbers, and edited values are written into cells of flexDuctCalc. The
' calculation then reruns through cmdCalc_Click, with mCalcSw set to 1 around the call. A nonempty
' form Tag stops the text handlers from updating the grid or recalculating. chkZetaHandMulti sets
' the per-slot hand-entry flags that GetZeta reads to decide whether a typed ζ replaces the
' master-table value.
Imports System.Data.OleDb
Partial Public Class frmHinPQDuctMulti
	Inherits System.Windows.Forms.Form
	
	'目的：静圧計算の入力コードの列挙型
	Public Enum InputCodeMulti
		''' <summary>
		''' There are four consecutive codes per slot, so slot n starts at 4*n and mcintQ0 is 12;
		''' codes 4 to 7 are the range chkNonUse loops over for the second slot's boxes.
		''' </summary>
		mcintMas_0 = 0
		mcintP1_0
		mcintDlen_0
		mcintDpos_0
		mcintMas_1
		mcintP1_1
		mcintDlen_1
		mcintDpos_1
		mcintMas_2
		mcintP1_2
		mcintDlen_2
		mcintDpos_2
		mcintQ0
	End Enum
	
	'目的：静圧計算の入力情報のモードの変数
	'目的：静圧計算のモード毎の部品ID
	'目的：静圧計算の入力情報部のテキストボックス
	'目的：静圧計算の入力情報の[ｸﾞﾘﾙH]のボタン
	
	'現在の計算[λ]スイッチ
	'挿入順序の確認フラグ
	'ダクトｺｰﾄﾞならζ値をテキストボックスに入力
	
	Private Sub txtZetaA1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZetaA1.KeyDown, txtZetaA2.KeyDown
		Dim KeyCode As Short = e.KeyCode
		' Modifier flags sit above the low 16 bits of KeyData, so dividing by &H10000 moves them
		' down; Shift gives 1, Control 2 and Alt 4.
		Dim Shift As Short = e.KeyData \ &H10000
		
		Select Case KeyCode
			'Enterキー、↓キー
			Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Down
				' Before focus leaves, the text is rewritten as the string of CSngSafty's result.
				' Enter or Down moves to that slot's kind combo.
				Select Case sender.name
					Case "txtZetaA1"
						txtZetaA1.Text = CStr(CSngSafty(txtZetaA1.Text))
						Me.cboSyu_0.Focus()
					Case "txtZetaA2"
						txtZetaA2.Text = CStr(CSngSafty(txtZetaA2.Text))
						Me.cboSyu_1.Focus()
				End Select
				'↑キー
			Case System.Windows.Forms.Keys.Up
				' Up moves to that slot's grille combo instead, after the same rewrite.
				Select Case sender.name
					Case "txtZetaA1"
						txtZetaA1.Text = CStr(CSngSafty(txtZetaA1.Text))
						Me.cboGril_0.Focus()
					Case "txtZetaA2"
						txtZetaA2.Text = CStr(CSngSafty(txtZetaA2.Text))
						Me.cboGril_1.Focus()
				End Select
		End Select
	End Sub
	
	''
	''*** 説明 ：数値だけを入力できるように
	''    　　　　実数か否かは、テキストボックスのタグでコントロールする
	''    　　　　タグに"1"が設定されていると実数
	''*** 戻り値：無し
	'''
	Private Sub txtInput_0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInput_0.KeyPress, txtInput_1.KeyPress, txtInput_10.KeyPress, txtInput_11.KeyPress, txtInput_2.KeyPress, txtInput_3.KeyPress, txtInput_4.KeyPress, txtInput_5.KeyPress, txtInput_6.KeyPress, txtInput_7.KeyPress, txtInput_8.KeyPress, txtInput_9.KeyPress, txtZeta.KeyPress, txtZetaA1.KeyPress, txtZetaA2.KeyPress
		Dim AscCode As Integer
		
		AscCode = Asc(e.KeyChar)
		' Only digits, Backspace and "." get through; setting Handled swallows minus signs and
		' every other character. The Tag is not consulted here.
		If (e.KeyChar < "0" Or "9" < e.KeyChar) And e.KeyChar <> vbBack And e.KeyChar <> "." Then
			e.Handled = True
		End If
	End Sub
	
	''
	''*** 説明 ：数値以外を除外する。
	'''
	'** 2004.11.09 ﾀﾞｸﾄ長さの桁数チェック追加 (Ver.3.0)
	Private Sub txtInput_0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput_0.TextChanged, txtInput_1.TextChanged, txtInput_10.TextChanged, txtInput_11.TextChanged, txtInput_2.TextChanged, txtInput_3.TextChanged, txtInput_4.TextChanged, txtInput_5.TextChanged, txtInput_6.TextChanged, txtInput_7.TextChanged, txtInput_8.TextChanged, txtInput_9.TextChanged
		Dim intIdxNo As Short
		Dim sngVal As Single
		' A nonempty form Tag marks programmatic filling, so no grid update or recalculation
		' happens.
		If Me.Tag = "" Then
			'UPGRADE_WARNING: オブジェクト sender.Text の既定のプロパティを調査してください。 をクリックしてください。
			sngVal = CSngSafty(sender.Text)
			'UPGRADE_WARNING: オブジェクト sender.Text の既定のプロパティを調査してください。 をクリックしてください。
			If sender.name = "txtInput_2" Or sender.name = "txtInput_6" Or sender.name = "txtInput_10" Then
				'小数点入力制限
				Dim Strcode As String = sender.Text
				Dim arySp() As String = Nothing
				arySp = Strcode.Split(".")
				If arySp.Length > 1 Then
					' For example, "1.23456" splits into "1" and "23456"; five digits exceed the
					' limit, so the handler exits and the grid cell keeps its old value.
					If arySp(1).Length > 4 Then
						MsgBox("ﾀﾞｸﾄ長さは 小数点以下4桁以内にしてください。", MsgBoxStyle.Information, "ﾀﾞｸﾄ長さ")
						sender.Focus()
						Exit Sub
					End If
				End If
			End If
			' Slots 0 and 1 map their four boxes to rows 14, 15, 13 and 16 of column 4 or 5; slot
			' 2 uses rows 24, 25, 23 and 26 of column 4.
			Select Case sender.name
				Case "txtInput_0"
					intIdxNo = 0
					flexDuctCalc(14, 4) = Format(sngVal, "0.000")
				Case "txtInput_1"
					intIdxNo = 1
					flexDuctCalc(15, 4) = Format(sngVal, "0.000")
				Case "txtInput_2"
					intIdxNo = 2
					' "0.0###" shows up to four decimals, which matches the limit checked above.
					flexDuctCalc(13, 4) = Format(sngVal, "0.0###")
				Case "txtInput_3"
					intIdxNo = 3
					' "0" rounds to a whole number in the grid, so 12.6 is shown as 13.
					flexDuctCalc(16, 4) = Format(sngVal, "0")
				Case "txtInput_4"
					intIdxNo = 4
					flexDuctCalc(14, 5) = Format(sngVal, "0.000")
				Case "txtInput_5"
					intIdxNo = 5
					flexDuctCalc(15, 5) = Format(sngVal, "0.000")
				Case "txtInput_6"
					intIdxNo = 6
					flexDuctCalc(13, 5) = Format(sngVal, "0.0###")
				Case "txtInput_7"
					intIdxNo = 7
					flexDuctCalc(16, 5) = Format(sngVal, "0")
				Case "txtInput_8"
					intIdxNo = 8
					flexDuctCalc(24, 4) = Format(sngVal, "0.000")
				Case "txtInput_9"
					intIdxNo = 9
					flexDuctCalc(25, 4) = Format(sngVal, "0.000")
				Case "txtInput_10"
					intIdxNo = 10
					flexDuctCalc(23, 4) = Format(sngVal, "0.0###")
				Case "txtInput_11"
					intIdxNo = 11
					flexDuctCalc(26, 4) = Format(sngVal, "0")
			End Select
			'現在の計算[λ]スイッチが「OFF」の時、出力の変更のみ
			If mintRevSw <> -1 Then
				mCalcSw = 1
				' The button chosen by mintLH(mintMode) is passed as the sender; mCalcSw is 1 only
				' for the duration of this call.
				cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
				mCalcSw = 0
			End If
		End If
	End Sub
	
	Private Sub chkNonUse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNonUse.CheckedChanged
		Dim i As Short
		
		i = 0
		' Checked hides every second-slot control and collapses grid column 5 to zero width.
		' Unchecked restores them and copies column 4's width.
		If chkNonUse.Checked Then
			lblGhinban_1.Visible = False
			txtRoom_1.Visible = False
			cboGril_1.Visible = False
			cboSyu_1.Visible = False
			
			For i = InputCodeMulti.mcintMas_1 To InputCodeMulti.mcintDpos_1
				txtInput(i).Visible = False
			Next 
			txtZetaA2.Visible = False
			
			mintGrilleCnt = 1
			flexDuctCalc.Cols(5).WidthDisplay = 0
		Else
			lblGhinban_1.Visible = True
			txtRoom_1.Visible = True
			cboGril_1.Visible = True
			cboSyu_1.Visible = True
			
			For i = InputCodeMulti.mcintMas_1 To InputCodeMulti.mcintDpos_1
				txtInput(i).Visible = True
			Next 
			txtZetaA2.Visible = True
			
			mintGrilleCnt = 2
			flexDuctCalc.Cols(5).WidthDisplay = flexDuctCalc.Cols(4).WidthDisplay
		End If
		' Visibility and mintGrilleCnt always follow the checkbox; only the recalculation is
		' skipped when Tag is "ChkNon".
		If Me.Tag = "ChkNon" Then
			Exit Sub
		End If
		mCalcSw = 1
		cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
		mCalcSw = 0
	End Sub
	
	Private Sub txtRoom_0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRoom_0.TextChanged, txtRoom_1.TextChanged
		' Both room names are copied to row 2 whichever box fired.
		flexDuctCalc(2, 4) = txtRoom_0.Text
		flexDuctCalc(2, 5) = txtRoom_1.Text
	End Sub
	
	'UPGRADE_WARNING: イベント txtZeta.TextChanged は頻繁に発生する可能性があります。 をクリックしてください。
	Private Sub txtZeta_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZeta.TextChanged, txtZetaA1.TextChanged, txtZetaA2.TextChanged
		' Clears the shown results so that values from the old ζ are not displayed until the next
		' calculation.
		If Me.Tag = "" Then
			lblQ1.Text = ""
			lblP1.Text = ""
		End If
	End Sub
	
	'機器喉との関係によるζ値のコントロール
	'Unit : A - VAV  Sgn : 1 - 吸込側
	Public Sub chkZetaHandMulti(ByVal strHinban As String, ByVal intSw As Short)
		Dim intKikiFlg As Integer
		
		intKikiFlg = GetKikiFlg_N(strHinban)
		
		' Slot 0 is the hood; slots 1 and 2 are the grilles. Any other intSw leaves every flag
		' unchanged.
		Select Case intSw
			Case 0
				' A matching flag shows the editable ζ box in place of lblP and sets
				' mintZetaHandB1 to 1.
				If intKikiFlg = 143400 Then
					mintZetaHandB1 = 1
					lblP.Visible = False
					txtZeta.Visible = True
				Else
					mintZetaHandB1 = 0
					lblP.Visible = True
					txtZeta.Visible = False
				End If
			Case 1, 2
				If intKikiFlg = 130900 Then
					If intSw = 1 Then
						mintZetaHandA1 = 1
						txtZetaA1.ReadOnly = False
					Else
						mintZetaHandA2 = 1
						txtZetaA2.ReadOnly = False
					End If
				Else
					If intSw = 1 Then
						mintZetaHandA1 = 0
						txtZetaA1.ReadOnly = True
					Else
						mintZetaHandA2 = 0
						txtZetaA2.ReadOnly = True
					End If
				End If
		End Select
	End Sub
	
	'説明        :  内部静圧計算の際、使用するダクトのζを返す。
	'関数入力    :  strHinban    機器品番
	'               intSA        (SA = 0, RA = 1)
	'               intSw        (Sw = 0 フード, intSw = 1 グリル1, intSw = 2 グリル2)
	'関数出力    :  ζ値を返す
	'備考        :  該当ダクトのフードまたはグリルのζが0であれば
	Private Function GetZeta(ByVal strHinban As String, ByVal intSA As Short, ByVal intSw As Short) As Single
		Dim strSQL As String
		Dim sngZeta As Single
		Dim intKikiFlg As Short
		
		' Stays 0 when intSw is not 0, 1 or 2, or when no table row matches.
		sngZeta = 0
		
		Select Case intSw
			Case 0
				' A typed ζ wins only when hand entry is on and its value is nonzero; a zero falls
				' through to the table lookup.
				If mintZetaHandB1 = 1 Then
					'UPGRADE_WARNING: オブジェクト txtZeta 以を持つコントロール: sngζ でアクティブ テキスト プロパティの既定の設定に変換する必要があります。 をクリックしてください。
					sngZeta = CSngSafty(txtZeta.Text)
					If sngZeta <> 0 Then
						GetZeta = sngZeta
						Exit Function
					End If
				End If
				
				'フード
				gcmdMst.Parameters.Clear()
				' The single "?" is filled positionally by prmHood; a Nothing hinban is sent as
				' "".
				gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H=? Order by duct,Hinban_H"
				Dim prmHood As IDbDataParameter = gcmdMst.CreateParameter()
				prmHood.Value = If(strHinban, "")
				gcmdMst.Parameters.Add(prmHood)
				
				gdbRDMst = gcmdMst.ExecuteReader
				' Exit Do keeps the first row under the ORDER BY. zetaEA is read when intSA is 0,
				' otherwise zetaOA.
				Do Until gdbRDMst.Read = False
					If intSA = 0 Then
						sngZeta = gdbRDMst.Item("zetaEA")
					Else
						sngZeta = gdbRDMst.Item("zetaOA")
					End If
					Exit Do
				Loop 
				
				' gcmdMst and gdbRDMst are shared, so the reader is closed and the parameters are
				' cleared before the next query reuses them.
				gdbRDMst.Close()
				gcmdMst.Parameters.Clear()
				GetZeta = sngZeta
			Case 1, 2
				If intSw = 1 Then
					If mintZetaHandA1 = 1 Then
						'UPGRADE_WARNING: オブジェクト txtZetaA1 以を持つコントロール: sngζ でアクティブ テキスト プロパティの既定の設定に変換する必要があります。 をクリックしてください。
						sngZeta = CSngSafty(txtZetaA1.Text)
						If sngZeta <> 0 Then
							GetZeta = sngZeta
							Exit Function
						End If
					End If
				Else
					If mintZetaHandA2 = 1 Then
						'UPGRADE_WARNING: オブジェクト txtZetaA2 以を持つコントロール: sngζ でアクティブ テキスト プロパティの既定の設定に変換する必要があります。 をクリックしてください。
						sngZeta = CSngSafty(txtZetaA2.Text)
						If sngZeta <> 0 Then
							GetZeta = sngZeta
							Exit Function
						End If
					End If
				End If
				
				'グリル
				gcmdMst.Parameters.Clear()
				gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR=? Order by duct,Hinban_GR,zetaRA,zetaSA,filter_Flg,Elbow_Flg"
				Dim prmGrille As IDbDataParameter = gcmdMst.CreateParameter()
				prmGrille.Value = If(strHinban, "")
				gcmdMst.Parameters.Add(prmGrille)
				
				gdbRDMst = gcmdMst.ExecuteReader
				' There is no Exit Do, so the value from the last row under the ORDER BY is kept.
				' zetaRA is read when intSA is 0, otherwise zetaSA.
				Do Until gdbRDMst.Read = False
					If intSA = 0 Then
						sngZeta = gdbRDMst.Item("zetaRA")
					Else
						sngZeta = gdbRDMst.Item("zetaSA")
					End If
				Loop 
				
				gdbRDMst.Close()
				gcmdMst.Parameters.Clear()
		End Select
		
		GetZeta = sngZeta
	End Function
	
	Private Sub chkKikiListPes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKikiListPes.CheckedChanged
		Dim i As Short
		
		i = 0
		' Checked loads the kinds of group 1; otherwise the kinds of L_W.PlanGroupNo are loaded.
		If chkKikiListPes.Checked Then
			i = 1
		Else
			i = L_W.PlanGroupNo
		End If
		
		setDuctSyurui(i, cboSyu_0, Me.lstSyurui)
		setDuctSyurui(i, cboSyu_1, Me.lstSyurui)
		setDuctSyurui(i, cboSyu_2, Me.lstSyurui)
		
		' Overwrites the first entry after each refill, so setDuctSyurui must leave at least one
		' item in each combo.
		cboSyu_0.Items(0) = "その他(λ、ζ値を直接入力)"
		cboSyu_1.Items(0) = "その他(λ、ζ値を直接入力)"
		cboSyu_2.Items(0) = "その他(λ、ζ値を直接入力)"
	End Sub

End Class
