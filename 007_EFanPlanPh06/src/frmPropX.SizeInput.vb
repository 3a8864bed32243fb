' Handles size entry for a unit and its surrounding box: keystroke filtering, minimum-size checks
' and automatic box sizing. When the unit W/L or box H/W/L fields lose focus, the entered values
' are checked against minimums read through SetCodeFiguretoCode2. Box fields are also checked
' against the unit size and the connected duct sizes in MintDsize_W, MintDsize_H and MintDsize_D.
' While optAuto_0 is checked, the box fields are derived from the unit and duct sizes rather than
' typed. Each handler does nothing while the form's Tag is non-empty, and a passed check redraws
' through DispImage(2).
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmPropX
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナによって生成されたコード "
    
	Private Sub txtSizeW_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSizeW.KeyPress, txtSizeL.KeyPress, txtSizeBoxH.KeyPress, txtSizeBoxW.KeyPress, txtSizeBoxL.KeyPress
		Dim intReject As Integer
		' Only the digits 0–9 and backspace (ChrW(8)) get through. Any other typed character, such
		' as minus, a decimal point or a Ctrl-key character, is swallowed by setting Handled, so
		' typing yields only non-negative whole numbers.
		If eventArgs.KeyChar >= "0"c AndAlso "9"c >= eventArgs.KeyChar OrElse eventArgs.KeyChar = ChrW(8) Then
			intReject = 0
		Else
			intReject = 1
		End If
		If intReject <> 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	
	Private Sub txtSizeW_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSizeW.Validated, txtSizeL.Validated
		Dim WK_D, WK_W As Short
		Dim WK_L As Short
		Dim WK_DW As Short
		Dim WK_T As String
		Dim intVHSMin_W As Short
		Dim intVHSMin_H As Short
		Dim intVHSMin_L As Short
		
		WK_W = CIntSafty(txtSizeW.Text)
		WK_L = CIntSafty(txtSizeL.Text)
		
		WK_D = MintDsize_D
		
		' The sender's name is read late-bound (Option Strict Off) and picks which field's minimum
		' check runs, since one handler serves both fields.
		WK_T = CStr(eventSender.name)
		
		WK_DW = MintDsize_W
		Dim WK_H As Short = MintDsize_H
		
		With Me
			' While Tag holds any text, nothing is checked, recalculated or redrawn.
			If .Tag <> "" Then Exit Sub
			
			'VHS最小サイズを取得
			intVHSMin_W = CIntSafty(SetCodeFiguretoCode2("VHSMin_W", "最小Width"))
			intVHSMin_L = CIntSafty(SetCodeFiguretoCode2("VHSMin_L", "最小Length"))
			intVHSMin_H = CIntSafty(SetCodeFiguretoCode2("VHSMin_H", "最小Box_Height"))
			
			Select Case WK_T
				Case "txtSizeW"
					'サイズチェック
					If WK_W < intVHSMin_W Then
						MsgBox("横サイズの最小値は " & CStr(intVHSMin_W) & "mm です。", MsgBoxStyle.Information, "サイズ入力")
						txtSizeW.Focus()
						Exit Sub
					End If
					
				Case "txtSizeL"
					'サイズチェック
					If WK_L < intVHSMin_L Then
						MsgBox("縦サイズの最小値は " & CStr(intVHSMin_L) & "mm です。", MsgBoxStyle.Information, "サイズ入力")
						txtSizeL.Focus()
						Exit Sub
					End If
					
			End Select
			
			' Example: W=400, L=300 and a rectangular duct with MintDsize_W=500 and
			' MintDsize_H=250 give box W=550 (raised from 450), L=550 and H=300. With only
			' MintDsize_D=200, the result is box W=450, L=350 and H=250.
			If optAuto_0.Checked Then
				txtSizeBoxW.Text = CStr(WK_W + 50)
				txtSizeBoxL.Text = CStr(WK_L + 50)
				
				'ボックスサイズの高さ
				If WK_DW > 0 Then 
					txtSizeBoxH.Text = CStr(WK_H + 50)
				ElseIf WK_D > 0 Then 
					txtSizeBoxH.Text = CStr(WK_D + 50)
				Else
					txtSizeBoxH.Text = CStr(0)
				End If
				
				'ボックスサイズの幅
				If WK_DW > 0 Then 
					' Adding 50 to both sides leaves this as W < duct width, so the auto box is
					' never narrower than the duct plus 50.
					If WK_W + 50 < WK_DW + 50 Then
						txtSizeBoxW.Text = CStr(WK_DW + 50)
					End If
				ElseIf WK_D > 0 Then 
					If WK_W + 50 < WK_D + 50 Then
						txtSizeBoxW.Text = CStr(WK_D + 50)
					End If
				End If
				
				'ボックスサイズの縦
				If WK_DW > 0 Then 
					If WK_L + 50 < WK_DW + 50 Then
						txtSizeBoxL.Text = CStr(WK_DW + 50)
					End If
				ElseIf WK_D > 0 Then 
					If WK_L + 50 < WK_D + 50 Then
						txtSizeBoxL.Text = CStr(WK_D + 50)
					End If
				End If
				
			End If
			
			Call DispImage(2)
			
		End With
	End Sub
	Private Sub txtSizeBoxH_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSizeBoxH.Validated, txtSizeBoxW.Validated, txtSizeBoxL.Validated
		Dim WK_W As Short
		Dim WK_L As Short
		Dim WK_H As Short
		Dim WK_BW As Short
		Dim WK_BL As Short
		Dim WK_D As Short
		Dim WK_T As String
		Dim intVHSMin_W As Short
		Dim intVHSMin_H As Short
		Dim intVHSMin_L As Short
		
		WK_W = CIntSafty(txtSizeW.Text)
		WK_L = CIntSafty(txtSizeL.Text)
		WK_H = CIntSafty(txtSizeBoxH.Text)
		WK_BW = CIntSafty(txtSizeBoxW.Text)
		WK_BL = CIntSafty(txtSizeBoxL.Text)
		
		WK_D = MintDsize_D
		
		WK_T = CStr(eventSender.name)
		
		With Me
			If .Tag <> "" Then Exit Sub
			
			'VHS最小サイズを取得
			intVHSMin_W = CIntSafty(SetCodeFiguretoCode2("VHSMin_W", "最小Width"))
			intVHSMin_L = CIntSafty(SetCodeFiguretoCode2("VHSMin_L", "最小Length"))
			intVHSMin_H = CIntSafty(SetCodeFiguretoCode2("VHSMin_H", "最小Box_Height"))
			
			Select Case WK_T
				Case "txtSizeBoxH"
					' A height of 0, as auto mode writes when there is no duct size, skips the
					' minimum check but still meets the duct comparison below.
					If WK_H > 0 Then
						If WK_H < intVHSMin_H Then
							MsgBox("高さサイズの最小値は " & CStr(intVHSMin_H) & "mm です。", MsgBoxStyle.Information, "サイズ入力")
							txtSizeBoxH.Focus()
							Exit Sub
						End If
					End If
					
					' The box height must reach the rectangular duct's height (MintDsize_H) or,
					' failing a duct width, MintDsize_D.
					If MintDsize_W > 0 Then
						If WK_H < MintDsize_H Then
							MsgBox("VHS ﾁｬﾝﾊﾞｰﾎﾞｯｸｽ高さｻｲｽﾞ >= 接続ﾀﾞｸﾄの縦(H)ｻｲｽﾞ" & vbCrLf & "で設定してください。" & vbCrLf & "　接続ダクトの縦(H)サイズ：" & CStr(MintDsize_H) & "mm", MsgBoxStyle.Information, "判定")
							txtSizeBoxH.Focus()
							Exit Sub
						End If
					ElseIf MintDsize_D > 0 Then 
						
						If WK_H < MintDsize_D Then
							MsgBox("高さサイズ >= 接続ダクトサイズ で設定してください。" & vbCrLf & "　接続ダクトサイズ：" & CStr(MintDsize_D) & "mm", MsgBoxStyle.Information, "サイズチェック")
							txtSizeBoxH.Focus()
							Exit Sub
						End If
					End If
					
				Case "txtSizeBoxW"
					If WK_BW < intVHSMin_W Then
						MsgBox("横サイズの最小値は " & CStr(intVHSMin_W) & "mm です。", MsgBoxStyle.Information, "サイズ入力")
						txtSizeBoxW.Focus()
						Exit Sub
					End If
					
					' The box may not be smaller than the unit it surrounds. Both this rule and
					' the minimum must pass before the redraw.
					If WK_BW < WK_W Then
						MsgBox("VHSの横サイズ(W) <= チャンバーボックスの横サイズ(W) にしてください。", MsgBoxStyle.Information, "サイズ入力")
						txtSizeBoxW.Focus()
						Exit Sub
					End If
				Case "txtSizeBoxL"
					If WK_BL < intVHSMin_L Then
						MsgBox("縦サイズの最小値は " & CStr(intVHSMin_L) & "mm です。", MsgBoxStyle.Information, "サイズ入力")
						txtSizeBoxL.Focus()
						Exit Sub
					End If
					
					If WK_BL < WK_L Then
						MsgBox("VHSの縦サイズ(L) <= チャンバーボックスの縦サイズ(L) にしてください。", MsgBoxStyle.Information, "サイズ入力")
						txtSizeBoxL.Focus()
						Exit Sub
					End If
					
			End Select
			
			Call DispImage(2)
			
		End With
	End Sub
	''' <summary>
	''' Both radio buttons share this handler. It acts on the current Checked state, not on the
	''' sender, so it works whichever button fired.
	''' </summary>
	Private Sub optAuto_0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAuto_0.CheckedChanged, optAuto_1.CheckedChanged
		Dim WK_D As Short
		Dim WK_H As Short
		Dim WK_DW As Short
		Dim WK_L As Short
		Dim WK_W As Short
		Dim WK_T As String
		
		WK_T = eventSender.name
		
		WK_W = CIntSafty(txtSizeW.Text)
		WK_L = CIntSafty(txtSizeL.Text)
		
		WK_D = MintDsize_D
		WK_DW = MintDsize_W
		WK_H = MintDsize_H
		
		With Me
			If .Tag <> "" Then Exit Sub
			
			' Auto mode locks the box fields and fills them with the same rules as
			' txtSizeW_Validated, keeping the two paths in step.
			If optAuto_0.Checked Then
				txtSizeBoxW.Enabled = False
				txtSizeBoxL.Enabled = False
				txtSizeBoxH.Enabled = False
				'ボックスサイズの幅と縦
				txtSizeBoxW.Text = CStr(WK_W + 50)
				txtSizeBoxL.Text = CStr(WK_L + 50)
				
				'ボックスサイズの高さ
				If WK_DW > 0 Then 
					txtSizeBoxH.Text = CStr(WK_H + 50)
				ElseIf WK_D > 0 Then 
					txtSizeBoxH.Text = CStr(WK_D + 50)
				Else
					txtSizeBoxH.Text = CStr(0)
				End If
				
				'ボックスサイズの幅
				If WK_DW > 0 Then 
					If WK_W + 50 < WK_DW + 50 Then
						txtSizeBoxW.Text = CStr(WK_DW + 50)
					End If
				ElseIf WK_D > 0 Then 
					If WK_W + 50 < WK_D + 50 Then
						txtSizeBoxW.Text = CStr(WK_D + 50)
					End If
				End If
				
				'ボックスサイズの縦
				If WK_DW > 0 Then 
					If WK_L + 50 < WK_DW + 50 Then
						txtSizeBoxL.Text = CStr(WK_DW + 50)
					End If
				ElseIf WK_D > 0 Then 
					If WK_L + 50 < WK_D + 50 Then
						txtSizeBoxL.Text = CStr(WK_D + 50)
					End If
				End If
				
				Call DispImage(2)
			End If
			
			' Manual mode only unlocks the fields. The existing values stay and there is no redraw
			' until a box field is validated.
			If optAuto_1.Checked Then
				txtSizeBoxW.Enabled = True
				txtSizeBoxL.Enabled = True
				txtSizeBoxH.Enabled = True
			End If
			
		End With
	End Sub
	
#End Region 
End Class
