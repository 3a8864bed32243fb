' Handles the buttons of a multi-duct P-Q form. The notch buttons run the duct calculation and
' place the operating point in lblQ1/lblP1. cmdApply_Click refuses to apply until those labels
' hold a non-zero flow, the duct, zeta and grille entries pass their checks, and ApplyData
' succeeds. cmdQhi_Click switches between the cmdRA and cmdSA modes (mintMode), first offering to
' apply the current results, and then reloads data through GetData. For equipment type 13 the two
' handlers call each other, and mintApplySw keeps that chain from looping.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmHinPQDuctMulti
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Every check that fails shows a message, moves focus to the offending control and exits, so
	''' nothing is applied and the form stays open.
	''' </summary>
	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
		
		Dim strMsg As String
		
		
		Dim sngZetaH As Single
		Dim sngZetaA1 As Single
		Dim sngZetaA2 As Single
		
		strMsg = ""
		
		' A visible first box marks a duct group as in use. Only in-use groups need a non-zero λ
		' and ζ.
		If txtInput(0).Visible = True Then
			If CSngSafty(txtInput(0).Text) = 0 Then
				strMsg = "ダクトのλ値が設定されていません。" & vbCrLf & "ダクト種類を選択しなおしてください。"
				MsgBox(strMsg, MsgBoxStyle.Information, "ダクト計算")
				txtInput(0).Focus()
				Exit Sub
			End If
			
			If CSngSafty(txtInput(1).Text) = 0 Then
				strMsg = "ダクトの損失係数ζ が設定されていません。" & vbCrLf & "ダクト種類を選択しなおしてください。"
				MsgBox(strMsg, MsgBoxStyle.Information, "ダクト計算")
				txtInput(1).Focus()
				Exit Sub
			End If
		End If
		
		If txtInput(8).Visible = True Then
			If CSngSafty(txtInput(8).Text) = 0 Then
				strMsg = "ダクトのλ値が設定されていません。" & vbCrLf & "ダクト種類を選択しなおしてください。"
				MsgBox(strMsg, MsgBoxStyle.Information, "ダクト計算")
				txtInput(8).Focus()
				Exit Sub
			End If
			
			If CSngSafty(txtInput(9).Text) = 0 Then
				strMsg = "ダクトの損失係数ζ が設定されていません。" & vbCrLf & "ダクト種類を選択しなおしてください。"
				MsgBox(strMsg, MsgBoxStyle.Information, "ダクト計算")
				txtInput(9).Focus()
				Exit Sub
			End If
		End If
		
		If txtInput(4).Visible = True Then
			If CSngSafty(txtInput(4).Text) = 0 Then
				strMsg = "ダクトのλ値が設定されていません。" & vbCrLf & "ダクト種類を選択しなおしてください。"
				MsgBox(strMsg, MsgBoxStyle.Information, "ダクト計算")
				txtInput(4).Focus()
				Exit Sub
			End If
			
			If CSngSafty(txtInput(5).Text) = 0 Then
				strMsg = "ダクトの損失係数ζ が設定されていません。" & vbCrLf & "ダクト種類を選択しなおしてください。"
				MsgBox(strMsg, MsgBoxStyle.Information, "ダクト計算")
				txtInput(5).Focus()
				Exit Sub
			End If
		End If
		
		' cmdCalc_Click sets lblQ1 only when a notch was pressed after focus set mintNoti_On;
		' otherwise it clears the label. Zero here means no operating point exists, so focus
		' returns to the notch last recorded for this mode in mintLH.
		If CSngSafty(lblQ1.Text) = 0 Then
			strMsg = "ノッチボタンを押してください。" & vbCrLf & "　ダクト計算がされていません。"
			MsgBox(strMsg, MsgBoxStyle.Information, "ダクト計算")
			cmdNoti(mintLH(mintMode)).Focus()
			Exit Sub
		End If
		
		' Hand-entered zeta values must lie strictly between 0 and 99, so 0 and 99 are rejected
		' and 98.5 passes.
		If mintZetaHandB1 = 1 Then
			sngZetaH = CSngSafty(txtZeta.Text)
			If sngZetaH > 0 And sngZetaH < 99 Then
			Else
				MsgBox("フード ζ 値を確認してください。" & vbCrLf & "　0 < 「ζ値」 < 99　の値をセットしてください。", MsgBoxStyle.Information, "ζ 値確認")
				txtZeta.Focus()
				Exit Sub
			End If
		End If
		
		If mintZetaHandA1 = 1 Then
			sngZetaA1 = CSngSafty(txtZetaA1.Text)
			If sngZetaA1 > 0 And sngZetaA1 < 99 Then
			Else
				MsgBox("グリル ζ 値を確認してください。" & vbCrLf & "　0 < 「ζ値」 < 99　の値をセットしてください。", MsgBoxStyle.Information, "ζ 値確認")
				txtZetaA1.Focus()
				Exit Sub
			End If
		End If
		
		If mintZetaHandA2 = 1 Then
			sngZetaA2 = CSngSafty(txtZetaA2.Text)
			If sngZetaA2 > 0 And sngZetaA2 < 99 Then
			Else
				MsgBox("グリル ζ 値を確認してください。" & vbCrLf & "　0 < 「ζ値」 < 99　の値をセットしてください。", MsgBoxStyle.Information, "ζ 値確認")
				txtZetaA2.Focus()
				Exit Sub
			End If
		End If
		
		
		' When a main-unit grille number exists, a differing grille goes to diaGHinban. Cancel
		' aborts, mintGHinbanChk_OK = 1 reopens the combo for a new choice, and any other result
		' continues. Without a main grille, entries containing 付属ｸﾞﾘﾙ are refused.
		If mstrGHinban <> "" Then
			If Trim(cboGril_0.Text) <> mstrGHinban Then
				
				diaGHinban.mstrHinban = Trim(lblHinban.Text) '製品品番
				diaGHinban.mstrGHinban_M = mstrGHinban '主機ｸﾞﾘﾙ品番
				diaGHinban.mstrGHinban = Trim(cboGril_0.Text) 'ｸﾞﾘﾙ品番
				If diaGHinban.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
					diaGHinban.Dispose()
					Exit Sub
				Else
					If diaGHinban.mintGHinbanChk_OK = 1 Then
						diaGHinban.Dispose()
						
						cboGril_0.Focus()
						cboGril_0.DroppedDown = True
						Exit Sub
					End If
				End If
				diaGHinban.Dispose()
			End If
			If mintGrilleCnt = 2 Then
				If Trim(cboGril_1.Text) <> mstrGHinban Then
					
					diaGHinban.mstrHinban = Trim(lblHinban.Text) '製品品番
					diaGHinban.mstrGHinban_M = mstrGHinban '主機ｸﾞﾘﾙ品番
					diaGHinban.mstrGHinban = Trim(cboGril_1.Text) 'ｸﾞﾘﾙ品番
					If diaGHinban.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
						diaGHinban.Dispose()
						Exit Sub
					Else
						If diaGHinban.mintGHinbanChk_OK = 1 Then
							diaGHinban.Dispose()
							
							cboGril_1.Focus()
							cboGril_1.DroppedDown = True
							Exit Sub
						End If
					End If
					diaGHinban.Dispose()
				End If
			End If
		Else
			If cboGril_0.Text.IndexOf("付属ｸﾞﾘﾙ") >= 0 Then
				MsgBox("選択中のｸﾞﾘﾙは使用できません。" & vbCrLf & "選択しなおして下さい。", MsgBoxStyle.Information, "ｸﾞﾘﾙ品番ﾁｪｯｸ")
				cboGril_0.Focus()
				cboGril_0.DroppedDown = True
				Exit Sub
			End If
			If mintGrilleCnt = 2 Then
				If cboGril_1.Text.IndexOf("付属ｸﾞﾘﾙ") >= 0 Then
					MsgBox("選択中のｸﾞﾘﾙは使用できません。" & vbCrLf & "選択しなおして下さい。", MsgBoxStyle.Information, "ｸﾞﾘﾙ品番ﾁｪｯｸ")
					cboGril_1.Focus()
					cboGril_1.DroppedDown = True
					Exit Sub
				End If
			End If
		End If
		
		' A False return stops here, before this mode is marked as applied.
		If ApplyData() = False Then Exit Sub
		
		' The "End" Tag records that this mode was applied; the check below reads it for mode 1.
		cmdQhi(mintMode).Tag = "End"
		
		' When cmdQhi_Click calls this with mintApplySw = 1, it returns without closing. If mode 1
		' has not been applied yet (empty Tag), the form switches to that mode instead of closing.
		If (mintKikiType = 13) And (cmdQhi(1).Visible = True) Then
			If mintApplySw = 1 Then Exit Sub
			If Trim(CStr(cmdQhi(1).Tag)) = "" Then
				Call cmdQhi_Click(cmdSA, New System.EventArgs())
				Exit Sub
			End If
		End If
		
		Me.Close()
		
	End Sub
	
	''' <summary>
	''' Any notch gaining focus sets mintNoti_On, which cmdCalc_Click reads to decide whether to
	''' compute the operating point and then resets.
	''' </summary>
	Private Sub cmdCalc_0_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalc_9.GotFocus, cmdCalc_8.GotFocus, cmdCalc_7.GotFocus, cmdCalc_6.GotFocus, cmdCalc_5.GotFocus, cmdCalc_4.GotFocus, cmdCalc_3.GotFocus, cmdCalc_2.GotFocus, cmdCalc_1.GotFocus, cmdCalc_0.GotFocus
		mintNoti_On = 1
	End Sub
	
	Public Sub cmdCalc_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalc_9.Click, cmdCalc_8.Click, cmdCalc_7.Click, cmdCalc_6.Click, cmdCalc_5.Click, cmdCalc_4.Click, cmdCalc_3.Click, cmdCalc_2.Click, cmdCalc_1.Click, cmdCalc_0.Click
		
		Dim Index As Short
		
		Dim sngKizon_Val(2) As Single
		Dim sngKizon_Val2(2) As Single
		Dim sngKizon_Val3(2) As Single
		Dim sngKizon_Val4(2) As Short
		Dim sngKizon_NotcheY1 As Single
		Dim sngQ1 As Single
		Dim sngP1 As Single
		
		Dim i As Short
		
		Dim cntNotch As Short
		
		Dim sngWork As Single
		
		Dim sngDuctQ As Single
		Dim intDispType As Short
		Dim sngTotalP As Single
		Dim sngTotalQ As Single
		
		Dim sngResultX(50) As Single
		Dim sngResultY(50) As Single
		
		Dim sngZuX(6) As Single
		
		Dim intNoti As Short
		
		'can試運転スイッチ入
		If mintActivate = 1 Then Exit Sub
		
		
		' A sender whose name matches no case leaves Index at 0.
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
		
		sngWork = 0
		
		' SelectNoti and gintNoch are 1-based, so cmdCalc_2 gives 3.
		SelectNoti = Index + 1 'ノッチ位置

		gintNoch = SelectNoti
		
		'選択ﾎﾞﾀﾝのﾌｫｰｶｽ移動（無関係だけど同時に）
		
		For i = 0 To (cboNotch.Items.Count - 1)
			If i = (SelectNoti - 1) Then
				cmdNoti(i).BackColor = System.Drawing.Color.LightSalmon
			Else
				cmdNoti(i).BackColor = System.Windows.Forms.Control.DefaultBackColor
			End If
		Next 
		
		' Each duct group uses four consecutive boxes: λ, ζ, area and an integer. Group 0 uses
		' txtInput 0–3, group 1 uses 4–7 and group 2 uses 8–11.
		sngKizon_Val(0) = CSngSafty(txtInput(0).Text) 'ダクトのλ値
		sngKizon_Val2(0) = CSngSafty(txtInput(1).Text) 'ダクトの損失係数ζ
		sngKizon_Val3(0) = CSngSafty(txtInput(2).Text) '断面積(m2)
		sngKizon_Val4(0) = CIntSafty(txtInput(3).Text)
		
		sngKizon_Val(1) = CSngSafty(txtInput(4).Text) 'ダクトのλ値
		sngKizon_Val2(1) = CSngSafty(txtInput(5).Text) 'ダクトの損失係数ζ
		sngKizon_Val3(1) = CSngSafty(txtInput(6).Text) '断面積(m2)
		sngKizon_Val4(1) = CIntSafty(txtInput(7).Text)
		
		sngKizon_Val(2) = CSngSafty(txtInput(8).Text) 'ダクトのλ値
		sngKizon_Val2(2) = CSngSafty(txtInput(9).Text) 'ダクトの損失係数ζ
		sngKizon_Val3(2) = CSngSafty(txtInput(10).Text) '断面積(m2)
		sngKizon_Val4(2) = CIntSafty(txtInput(11).Text)
		
		sngKizon_NotcheY1 = CSngSafty(txtInput(12).Text) 'Y1切片
		
		
		' The display type is 1 for all-pipe equipment, mintMode for type 13 or when IsTen_In
		' returns 1, and 0 otherwise.
		If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
			intDispType = 1
		ElseIf mintKikiType = 13 Then 
			intDispType = mintMode
		Else
			If IsTen_In(mintKikiFlg_N) = 1 Then
				intDispType = mintMode
			Else
				intDispType = 0
			End If
		End If
		
		gintCalcTei = 1
		
		' Only indexes 0–2 set gstrNoch. M and L zero the Y1 intercept, so only H uses
		' txtInput(12); indexes 3–9 keep both the earlier gstrNoch and the intercept.
		Select Case Index
			Case 0
				gstrNoch = "H"
			Case 1
				gstrNoch = "M"
				sngKizon_NotcheY1 = 0
			Case 2
				gstrNoch = "L"
				sngKizon_NotcheY1 = 0
		End Select
		
		
		' A disabled notch moves the selection to the next enabled one above it. If none is
		' enabled, the clicked index stays in use. gstrNoch has already been chosen from the
		' clicked index.
		mintLH(mintMode) = Index
		'点選択可能選択されているか
		If cmdNoti(Index).Enabled = False Then
				For cntNotch = Index + 1 To cboNotch.Items.Count - 1
					If cmdNoti(cntNotch).Enabled = True Then
						Index = cntNotch
						mintLH(mintMode) = Index
						SelectNoti = Index + 1 'ノッチ位置
						
						gintNoch = SelectNoti '2008.01.28
						
						Exit For
					End If
				Next cntNotch
		End If
		
		
		
		intNoti = 0
		
		' The first pass, with intNoti 0, computes and draws the duct curve from the intercept
		' alone, before any operating point exists.
		Call CalcDuctPipeMulti(intNoti, intDispType, sngKizon_NotcheY1, sngP1)
		
		intNoti = 0
		Call DisplayPQPipeSpline(intNoti, Trim(lblHinban.Text), intDispType, sngKizon_NotcheY1, CSngSafty((lblP1.Text)))
		
		'品番を取得する 2004.10.29
		Call GetPqPointSpline(SelectNoti, L_W.Hz, intDispType, sngResultX, sngResultY, lblHinban.Text, sngTotalP, sngTotalQ, 1)
		
		sngDuctQ = CSngSafty((txtCalQ.Text))
		
		' mSpline smooths the fan curve and mPQ_Plot finds its crossing flow sngQ1. The duct
		' pressure is then recomputed at that flow, drawn, and shown with two decimals. Without
		' mintNoti_On the labels are cleared, which makes cmdApply_Click refuse.
		If mintNoti_On = 1 Then
			Call mSpline(sngResultX, sngResultY)
			Call mPQ_Plot(sngResultX, sngResultY, sngQ1, sngWork)
			sngDuctQ = sngQ1
			Call CalcDuctPipeMulti(1, intDispType, sngDuctQ, sngP1)
			Call DisplayPQPipeSpline(1, Trim(lblHinban.Text), intDispType, sngDuctQ, sngP1)
			lblQ1.Text = Format(sngDuctQ, "0.00")
			lblP1.Text = Format(sngP1, "0.00")
		Else
			sngDuctQ = 0
			sngP1 = 0
			Call DisplayPQPipeSpline(1, Trim(lblHinban.Text), intDispType, sngDuctQ, sngP1)
			lblQ1.Text = ""
			lblP1.Text = ""
		End If
		
		'カーソルをもとに戻す
		Me.Cursor = System.Windows.Forms.Cursors.Default
		
		mintNoti_On = 0
		
		cmdApply.Enabled = True
		
		' A set mCalcSw keeps focus where it is for one calculation and is then reset.
		If mCalcSw = 1 Then
		Else
			cmdApply.Focus()
		End If
		
		mCalcSw = 0
		
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdQhi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSA.Click, cmdRA.Click
		Dim Index As Short
		
		Select Case sender.name
			Case "cmdRA"
				Index = 0
			Case "cmdSA"
				Index = 1
		End Select
		
		' Clicking the mode already shown does nothing.
		If mintMode = Index Then Exit Sub
		
		' The user may apply pending results first. mintApplySw = 1 keeps cmdApply_Click, for type
		' 13, from closing the form or calling back here.
		If cmdApply.Enabled Then
			If MsgBox("計算結果を適用しますか？" & vbCrLf, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
				mintApplySw = 1
				Call cmdApply_Click(cmdApply, New System.EventArgs())
				mintApplySw = 0
			End If
		End If
		
		mintMode = Index
		Select Case Index
			Case 0
				' The selected mode's button gets the highlight color and the other gets grey.
				cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
				cmdQhi(1).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
			Case 1
				cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
				cmdQhi(1).BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
		End Select
		
		' GetData reloads the form for the newly selected mode.
		SelectRASA = Index
		
		Call GetData()
	End Sub
End Class
