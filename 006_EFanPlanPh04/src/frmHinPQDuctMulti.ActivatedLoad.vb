' Sets up the multi-grille P&Q duct form the first time it is activated and handles keyboard
' movement between its input boxes. Load sets Tag to "Initialize". Activated does its setup only
' while Tag has that value, and it changes Tag at once so later activations skip the block. During
' setup the form is shrunk to zero height. It reads the grille and bore data and the duct type
' from the master tables, sets which controls are visible from the machine type and grille count,
' and calls GetData. It then matches the saved duct types to list positions, selects the three
' type combos, may run a calculation, and restores the height. The KeyDown handler maps the
' sending box to its index and moves focus forward or back through four-box groups.
Option Strict Off
Option Explicit On
Partial Public Class frmHinPQDuctMulti
	Inherits System.Windows.Forms.Form
	
#Region "Windows フォーム デザイナで生成されたコード "
#End Region
	
	Private Sub frmHinPQDuctMulti_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		Dim strWork(3) As String
		Dim strDuctSyu As String
		Dim i As Short
		Dim intKikiFlg_N As Integer
		Dim strShapeNo As String
		Dim strGHinban As String
		Dim intGNum As Short
		Dim strGHinban_ini As String
		Dim ALH As Short
		Dim intSyu_0, intSyu_1, intSyu_2 As Short
		
		' 「取消」で実行されるフォーム起動時の処理
		If Me.Tag = "Initialize" Then
			cmdApply.Enabled = False
			' The height is saved and set to 0 so the controls are not seen while they are
			' rearranged; it is restored at the end of the block.
			ALH = Me.Height
			Me.Height = 0
			
			' Tag no longer equals "Initialize", so an Activated event raised during this setup,
			' for example by Show or MsgBox, skips the block.
			Me.Tag = "START"
			mintZetaHandB1 = 0
			mintZetaHandA1 = 0
			mintZetaHandA2 = 0
			
			lblKiki.Text = mstrKikiType
			
			lblHinban.Text = mstrHinban
			lblFDHinban.Text = mstrFDHinban
			cmdQhi(1).Visible = False
			Call chkZetaHandMulti(Trim(lblFDHinban.Text), 0)
			
			strGHinban_ini = ""
			mstrGHinban = ""
			'DB参照
			Dim strMainPN As String
			
			strMainPN = GetMainPN(mstrHinban)
			' Single quotes in the main part number are doubled so the value stays one SQL string
			' literal.
			gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & Replace(strMainPN, "'", "''") & "'"
			
			gdbRDMst = gcmdMst.ExecuteReader
			If gdbRDMst.HasRows = False Then
				msngKokei = 0
			Else
				' Only the first matching row is used. Kokei is divided by 1000, so a stored 150
				' gives msngKokei = 0.15.
				Do Until gdbRDMst.Read() = False
					msngKokei = CIntSafty(gdbRDMst("Kokei").ToString()) / 1000
					strGHinban = gdbRDMst("GHinban").ToString()
					intGNum = CIntSafty(gdbRDMst("GNum").ToString())
					strGHinban_ini = gdbRDMst("GHinban_INI").ToString()
					'処理速度向上のため追加
					mstrGHinban = strGHinban
					Exit Do
				Loop
			End If
			gdbRDMst.Close()
			
			intKikiFlg_N = GetKikiFlg_N(strMainPN)
			
			strShapeNo = ""
			gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & intKikiFlg_N & " Order by KikiFlg_N"
			gdbRDMst = gcmdMst.ExecuteReader
			While gdbRDMst.Read
				strDuctSyu = gdbRDMst("DuctCode").ToString()
				strShapeNo = gdbRDMst("ShapeNo").ToString()
				Exit While
			End While
			gdbRDMst.Close()
			
			' This is also true when no row was read, since VB compares a Nothing string equal to
			' "".
			If strDuctSyu = "" Then
				strDuctSyu = ""
				' The checks run in order and each hit overwrites the last. If both IsQhi_All and
				' IsPaipe_All return 1, the result is "Z0". A hit on IsTyuukan gives "F0" over
				' everything before it.
				If IsKityou_51(intKikiFlg_N) = 1 Then strDuctSyu = "D0" ' 4面吹出
				If IsKityou_53(intKikiFlg_N) = 1 Then strDuctSyu = "D0" ' 4面吹出
				If IsKityou_52(intKikiFlg_N) = 1 Then strDuctSyu = "F0" ' 単流
				If IsQhi_All(intKikiFlg_N) = 1 Then strDuctSyu = "Z9" ' Q排気
				If IsPaipe_All(intKikiFlg_N) = 1 Then strDuctSyu = "Z0" ' レジ排気
				If IsTyuukan(intKikiFlg_N) = 1 Then strDuctSyu = "F0" ' 中間
			End If
			
			' For the listed machine types, a positive check swaps the visible cmdQhi button,
			' greys button 0 and sets mintMode to 1. Type 13 only shows button 1 and leaves the
			' mode as it is. mintMode later picks the grille list and the cmdNoti button passed to
			' cmdCalc_Click.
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
			
			If strShapeNo = "T21" Then
				chkNonUse.Visible = True
			Else
				chkNonUse.Visible = False
			End If
			
			Select Case gintHinbanSw
				Case 0
				Case 1
			End Select
			'室内機器数＝１の場合
			If mintGrilleCnt = 1 Then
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
			
			SelectRASA = mintMode
			txtInput(12).Text = frmHinban.lblQ.Text
			Call Gril_Set(cboGril_0, mintRASizeP, mintMode)
			' A bundled grille part number from the master row takes priority; otherwise the
			' initial value is shown, and the label prefix tells which source was used.
			If strGHinban <> "" Then
				cboGril_0.Text = strGHinban
				lblGhinban_0.Text = "室内端末（１）" & vbCrLf & vbCrLf & "同梱：" & cboGril_0.Text
			Else
				cboGril_0.Text = strGHinban_ini
				lblGhinban_0.Text = "室内端末（１）" & vbCrLf & vbCrLf & "初期値：" & cboGril_0.Text
			End If
			' 69-023-771 2017/08/14 ↑に12行追加（全体）
			' ============== 20181024 ========================================
			' 室内機器数＝2の場合
			If mintGrilleCnt = 2 Then
				Call Gril_Set(cboGril_1, mintRASizeP, mintMode)
				If strGHinban <> "" Then
					cboGril_1.Text = strGHinban
					lblGhinban_1.Text = "室内端末（２）" & vbCrLf & vbCrLf & "同梱：" & cboGril_1.Text
				Else
					cboGril_1.Text = strGHinban_ini
					lblGhinban_1.Text = "室内端末（２）" & vbCrLf & vbCrLf & "初期値：" & cboGril_1.Text
				End If
			End If
			
			' 室内機器数＝1の件数
			If mintGrilleCnt = 1 Then
				flexDuctCalc.Cols(5).WidthDisplay = 0
			End If
			
			'================== End 20181024 ================================
			' **************************************************
			' ***** フォームの初期化が終了すると TAG="" → ↓処理へ
			' ※フォームの起動時は必ずこちらの処理を通る。
			' **************************************************
			
			'UPGRADE_WARNING: オブジェクト Me.Tag の既定のプロパティ の優先度が変化しました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
			Me.Tag = ""
			
			' =========================================================
			' データの準備 P&Q Window を表示
			' =========================================================
			MyBase.Show()
			' フォーム表示位置のＣｅｎｔｅｒ調整はフォーム上Locationで行なっている
			' ========================================================
			
			mintActivate = 1
			' These are cleared before GetData, so a value still empty afterwards means GetData
			' supplied none and the default duct code is used.
			mstrDuctSyu_0 = ""
			mstrDuctSyu_1 = ""
			mstrDuctSyu_2 = ""
			
			Call GetData()
			
			intSyu_0 = 0
			intSyu_1 = 0
			intSyu_2 = 0
			
			Dim strDuctSyu0_temp As String
			Dim strDuctSyu1_temp As String
			Dim strDuctSyu2_temp As String
			
			strDuctSyu0_temp = ""
			strDuctSyu1_temp = ""
			strDuctSyu2_temp = ""
			
			' ダクト種類とリストボックスの関係を確認する
			If mintRevSw = 1 Then
				If mstrDuctSyu_0 <> "" Then
					intSyu_0 = -1
					For i = 0 To cboSyu_0.Items.Count - 1
						If (lstSyurui.Items(i) = mstrDuctSyu_0) Then
							intSyu_0 = i
							Exit For
						End If
					Next
				End If
				If mstrDuctSyu_1 <> "" Then
					intSyu_1 = -1
					For i = 0 To cboSyu_1.Items.Count - 1
						If (lstSyurui.Items(i) = mstrDuctSyu_1) Then
							intSyu_1 = i
							Exit For
						End If
					Next
				End If
				If mstrDuctSyu_2 <> "" Then
					intSyu_2 = -1
					For i = 0 To cboSyu_2.Items.Count - 1
						If (lstSyurui.Items(i) = mstrDuctSyu_2) Then
							intSyu_2 = i
							Exit For
						End If
					Next
				End If
				' If any of the three saved types has no list entry (index -1), the message is shown
				' and the standard list is switched on.
				If intSyu_0 = -1 Or intSyu_1 = -1 Or intSyu_2 = -1 Then
					Call MsgBox("客先仕様に無いダクト種類を使用しています。" & vbCrLf & "「標準リストに戻す」をONにします。", MsgBoxStyle.Information, "ダクト種類")
					' The saved types are copied out and put back around the Checked change, so
					' they survive whatever runs when the checkbox changes.
					strDuctSyu0_temp = mstrDuctSyu_0
					strDuctSyu1_temp = mstrDuctSyu_1
					strDuctSyu2_temp = mstrDuctSyu_2
					chkKikiListPes.Checked = True
					mstrDuctSyu_0 = strDuctSyu0_temp
					mstrDuctSyu_1 = strDuctSyu1_temp
					mstrDuctSyu_2 = strDuctSyu2_temp
				End If
			End If
			
			' Tag is set to "Initialize" only while the selection is cleared and is then set back
			' to "".
			If mstrDuctSyu_0 = "" Then
				mstrDuctSyu_0 = strDuctSyu
				'UPGRADE_WARNING: オブジェクト Me.Tag の既定のプロパティ の優先度が変化しました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				Me.Tag = "Initialize"
				'UPGRADE_WARNING: コレクション cboSyu_0.Value の既定メンバーには Value が必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				cboSyu_0.SelectedIndex = -1
				'UPGRADE_WARNING: オブジェクト Me.Tag の既定のプロパティ の優先度が変化しました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				Me.Tag = ""
			End If
			
			If mstrDuctSyu_1 = "" Then
				mstrDuctSyu_1 = strDuctSyu ' 69-003-145
				'UPGRADE_WARNING: オブジェクト Me.Tag の既定のプロパティ の優先度が変化しました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				Me.Tag = "Initialize"
				'UPGRADE_WARNING: コレクション cboSyu_1.Value の既定メンバーには Value が必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				cboSyu_1.SelectedIndex = -1
				'UPGRADE_WARNING: オブジェクト Me.Tag の既定のプロパティ の優先度が変化しました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				Me.Tag = ""
			End If
			
			If mstrDuctSyu_2 = "" Then
				mstrDuctSyu_2 = strDuctSyu
				'UPGRADE_WARNING: オブジェクト Me.Tag の既定のプロパティ の優先度が変化しました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				Me.Tag = "Initialize"
				'UPGRADE_WARNING: コレクション cboSyu_2.Value の既定メンバーには Value が必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				cboSyu_2.SelectedIndex = -1
				'UPGRADE_WARNING: オブジェクト Me.Tag の既定のプロパティ の優先度が変化しました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
				Me.Tag = ""
			End If
			
			'UPGRADE_WARNING: コレクション cboSyu_0.Value の既定メンバーには Value が必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
			For i = 0 To cboSyu_0.Items.Count - 1
				If (lstSyurui.Items(i) = mstrDuctSyu_0) Then
					mintSyu_0 = i
					Exit For
				End If
			Next
			cboSyu_0.SelectedIndex = mintSyu_0
			' ダクト種類(1)
			'UPGRADE_WARNING: コレクション cboSyu_1.Value の既定メンバーには Value が必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
			For i = 0 To cboSyu_1.Items.Count - 1
				If (lstSyurui.Items(i) = mstrDuctSyu_1) Then
					mintSyu_1 = i
					Exit For
				End If
			Next
			cboSyu_1.SelectedIndex = mintSyu_1
			' ダクト種類(2)
			'UPGRADE_WARNING: コレクション cboSyu_2.Value の既定メンバーには Value が必要です。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
			For i = 0 To cboSyu_2.Items.Count - 1
				If (lstSyurui.Items(i) = mstrDuctSyu_2) Then
					mintSyu_2 = i
					Exit For
				End If
			Next
			cboSyu_2.SelectedIndex = mintSyu_2
			
			flexDuctCalc.Row = 34
			Dim strNO As String
			strNO = ""
			' The number from column 2 of the main grid's current row is copied into cell (2, 6)
			' of the duct grid.
			strNO = frmMain.flexSelect.Item(frmMain.flexSelect.Row, 2)
			flexDuctCalc.Item(2, 6) = strNO
			flexDuctCalc.Item(2, 4) = Me.txtRoom_0.Text
			flexDuctCalc.Item(2, 5) = Me.txtRoom_1.Text
			' mintActivate was 1 from the combo selection through here and is cleared only after
			' the grid cells are filled.
			mintActivate = 0
			
			' Index 0 counts as no type chosen. With a type chosen and box 0 read-only, revision
			' mode runs the calculation under mCalcSw = 1 and focus goes to box 2; otherwise focus
			' goes to box 0.
			If mintSyu_0 > 0 Then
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
			
			' Only when intTASKMode is 1, the derived duct code, bore and first selection are
			' written to txtDeb and shown.
			If gIni.intTASKMode = 1 Then
				txtDeb.Text = "strDuctSyu=" & strDuctSyu & " msngKokei=" & CStr(msngKokei) & vbCrLf & _
					"mintSyu_0=" & CStr(mintSyu_0) & " mstrDuctSyu_0=" & mstrDuctSyu_0 & vbCrLf & _
					"SelectedIndex=" & CStr(cboSyu_0.SelectedIndex)
				txtDeb.Visible = True
			End If
			
			Me.Height = ALH
		End If
	End Sub
	
	''' <summary>
	''' Setting Tag to "Initialize" is what lets the first Activated event run the setup. mintMode
	''' starts at 0, and Activated may raise it to 1.
	''' </summary>
	Public Sub frmHinPQDuctMulti_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'UPGRADE_WARNING: オブジェクト Me.Tag の既定のプロパティ の優先度が変化しました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。
		Me.Tag = "Initialize"
		
		Call InitilizeControls()
		mintMode = 0
	End Sub
	
	Private Sub txtInput_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInput_12.KeyDown, txtInput_11.KeyDown, txtInput_10.KeyDown, txtInput_9.KeyDown, txtInput_8.KeyDown, txtInput_0.KeyDown, txtInput_4.KeyDown, txtInput_1.KeyDown, txtInput_5.KeyDown, txtInput_2.KeyDown, txtInput_3.KeyDown, txtInput_6.KeyDown, txtInput_7.KeyDown
		Dim KeyCode As Short = e.KeyCode
		' The modifier flags are shifted down, so Shift+Enter (KeyData &H1000D) gives 1; Ctrl
		' gives 2 and Alt gives 4.
		Dim Shift As Short = e.KeyData \ &H10000
		Dim Index As Short
		' One handler serves all thirteen boxes. The control name selects the index, and a name
		' not listed leaves Index at 0.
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
			Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Down
				' The text is rewritten with its CSngSafty value before focus moves.
				txtInput(Index).Text = CSngSafty(txtInput(Index).Text)
				' At the end of each group, focus goes to the next duct-type combo, or after box
				' 11 or 12 to the first cmdNoti button.
				If Index = 3 Then
					cboSyu_1.Focus()
				ElseIf Index = 7 Then
					cboSyu_2.Focus()
				ElseIf Index = 11 Or Index = 12 Then
					cmdNoti(0).Focus()
				Else
					txtInput(Index + 1).Focus()
				End If
			' Moving up goes back one box. From the first box of a group (0, 4 or 8) focus goes to
			' that group's duct-type combo, so Up in box 5 goes to box 4 and Up in box 4 goes to
			' cboSyu_1.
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
	
End Class
