' Validates the property dialog for a selected hood-type figure and, when the entries pass, writes
' them back into the selected Zukei in mcolZukeis and into frmMain's flexSystem, flexBuzai,
' flexPoint and flexBuzaiQhi24 grids. The hood is located through the sixth and seventh
' comma-separated fields of the figure's strStrings (body ID and part ID), and those IDs are then
' used to find its rows in each grid. When the model number has changed, the attribute string, the
' connection point rows and the links between points are rebuilt. When frmMain.mintFanType is
' positive, a companion fan row pair and fan figure are created, updated or removed to match
' lblHoodHinban. The grids are re-sorted by Hontai_Sort before the form closes.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmPropD_QD
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Each failed check shows a message and exits before any grid or figure is touched, so a
	''' rejected OK leaves the drawing unchanged and the dialog open. The checks that read the
	''' airflow grid or the part quantity grid also move focus to the offending row.
	''' </summary>
	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
		
		'----- V2.0.0.6 ch　↓↓↓------------------------------------------------------------------------------

		Dim intCntL_Qd As Decimal
		Dim intCntL_Qi As Decimal
		Dim intCntL_Qhi As Decimal

		Dim i As Short
		Dim j As Short
		Dim k As Short
		Dim p As Short
		Dim ch As Short 
		Dim zz As Short
		Dim intCol As Short
		Dim pCnt As Short
		Dim intBuzaiRow As Short

		Dim ExistWZ As Short
		Dim strMsg As String
		Dim mstrStrings() As String

		Dim z As Zukei 
		Dim zu As Zukei

		Dim intWk As Short
		Dim strWk As String
		
		'2013/01/18 ADD START
		Dim intPoint_D As Short
		Dim strStrings() As String
		Dim Zcnt As Short

		Dim intSetuzoku As Short
		Dim intPoint_Set As Short

		Dim FigPointL As Short
		Dim FigPointS As Short

		Dim intHoodNo As Short

		Dim intIn_Out As Short
		Dim intWork As Short
		'2013/01/18 ADD　E N D

		Dim intCntL As Short
		Dim hDC As Integer
		'----- V2.0.0.6 ch　↑↑↑------------------------------------------------------------------------------

		z = Nothing
		ExistWZ = 999
		strWk = ""

		ReDim mstrStrings(-1)

		intWk = L_W.ZumenID - 1

		'2012/11/15 ADD START
		If MintKobetu = 1 Then
			'----- V2.0.0.6 ch　↓↓↓------------------------------------------------------------------------------
			If CIntSafty(lbl6.Tag) = 0 Or cboRoom.Text = "" Then
				' Only individual ("個別") mode needs a room. A zero room key in lbl6.Tag or an
				' empty room combo blocks saving, because the ventilation check depends on the
				' room.
				strMsg = "部屋名が未設定です。リストより選択してください。" & vbNewLine & "　※ 換気計算の判定が正しく出来なくなります。"
				MsgBox(strMsg, MsgBoxStyle.Information, "「個別」部屋設定ﾁｪｯｸ")
				Exit Sub
			End If
			'----- V2.0.0.6 ch　↑↑↑------------------------------------------------------------------------------
		End If
		'2012/11/15 ADD END

		'接続チェック　2012/09/07
		If chkConect() = False Then Exit Sub

		'2013/01/30 ADD START
		If cboSW.Visible = True Then
			' The switch choice is required only while cboSW is shown. An empty text or
			' SelectedIndex of -1 both count as not chosen.
			If (cboSW.Text = "") Or (cboSW.SelectedIndex < 0) Then
				MsgBox("スイッチが未選択です。", MsgBoxStyle.Information, "確認")
				Exit Sub
			End If
		End If
		'2013/01/30 ADD END

		For	Each z In mcolZukeis
			' Stops at the first selected figure, so z stays bound to it for the rest of the
			' method. ExistWZ keeps its type, or 999 if the loop finds no selection.
			If z.blnSelect Then
				ExistWZ = z.intType
				Exit For
			End If
		Next z

		' SplitStringByDelimiter fills mstrStrings and returns the field count. A count of 0 or 1
		' means the figure carries no attribute list, so the form closes with nothing saved.
		pCnt = SplitStringByDelimiter(z.strStrings, mstrStrings, ",")
		If pCnt <= 1 Then
			z = Nothing
			Me.Close()
			Exit Sub
		End If

		' Fields 5 and 6 (zero-based) of the attribute string hold the body ID and the part ID.
		' Every grid lookup below keys on these two values.
		mintHontaiID = CShort(mstrStrings(5))
		dintBuzaiID = CShort(mstrStrings(6))
		' Looks up the part ID as text in column 9 of flexSystem, starting at row 1. The row found
		' becomes intHoodNo, the row every later flexSystem write targets.
		intHoodNo = CShort(frmMain.flexSystem.FindRow(CStr(dintBuzaiID), 1, 9, False, True, False))
		frmMain.flexSystem.Row = intHoodNo

		intCol = 0
		intCntL_Qd = 0
		intCntL_Qi = 0
		intCntL_Qhi = 0
		
		intCol = 1
		' Column 1 of flexInQ holds the three airflows in rows Q0, QY and Q1. CDecSafty turns them
		' into decimals, and any zero blocks saving.
		intCntL_Qd = CDecSafty(flexInQ(InQRowIndex.Q0, intCol))
		intCntL_Qi = CDecSafty(flexInQ(InQRowIndex.QY, intCol))
		intCntL_Qhi = CDecSafty(flexInQ(InQRowIndex.Q1, intCol))
		
		If (intCntL_Qd = 0) Or (intCntL_Qi = 0) Or (intCntL_Qhi = 0) Then
			strMsg = "風量を入力して下さい。"
			MsgBox(strMsg, MsgBoxStyle.Information, "風量ﾁｪｯｸ")

			'  他の場所へ移動するとチェックしない様に!!
			If intCntL_Qd = 0 Then
				' Focus goes to the first zero airflow in row order. For example, Qd nonzero and
				' Qi zero selects row 2.
				flexInQ.Row = 1
			ElseIf intCntL_Qi = 0 Then
				flexInQ.Row = 2
			Else
				flexInQ.Row = 3
			End If

			flexInQ.Focus()
			Exit Sub
		End If
		'2012/09/05 数量チェック
		
		intCntL = 0
		intCol = 3
		' Row 0 is the header, so data rows run from 1. Column 3 holds part quantities, and at
		' least one must be above zero.
		For	i = 1 To flexQhiDBuzai.Rows.Count - 1
			If CIntSafty(flexQhiDBuzai(i, intCol)) > 0 Then
				intCntL = 1
				Exit For
			End If
		Next i
		If intCntL = 0 Then
			strMsg = "部材の数量が設定されていません。" & vbNewLine & "必要な部材の数量を設定してください。"
			MsgBox(strMsg, MsgBoxStyle.Information, "部材ﾁｪｯｸ")
			
			'他の場所へ移動するとチェックしない様に!!
			flexQhiDBuzai.Row = 1
			flexQhiDBuzai.Focus()
			
			Exit Sub
		End If
		intCntL = 0
		For	i = 1 To flexQhiDBuzai.Rows.Count - 1
			' Looks for the first row with a quantity above 10. Its index is kept so focus can
			' move there; for example, a quantity of 12 in row 4 sets intCntL to 4.
			If CIntSafty(flexQhiDBuzai(i, intCol)) > 10 Then
				intCntL = i
				Exit For
			End If
		Next i
		If intCntL > 0 Then
			strMsg = "部材の数量は 最大10です。" & vbNewLine & "10以下の数量にしてください。"
			MsgBox(strMsg, MsgBoxStyle.Information, "部材ﾁｪｯｸ")
			'他の場所へ移動するとチェックしない様に!!
			flexQhiDBuzai.Row = intCntL
			flexQhiDBuzai.Focus()
			
			Exit Sub
		End If
		
		' The part's row in flexBuzai is found by the part ID in column 2. All flexBuzai writes
		' for this hood use intBuzaiRow.
		intBuzaiRow = CShort(frmMain.flexBuzai.FindRow(CStr(dintBuzaiID), 1, 2, False, True, False))
		frmMain.flexBuzai.Row = intBuzaiRow
		'2012/10/19 機器タイプを追加
		p = CShort(frmMain.flexSystem(intHoodNo, 11))
		
		' lblHinban.Tag holds the model number that was current when the dialog was filled. The
		' whole rebuild below runs only when the user chose a different model.
		If mstrHinban <> lblHinban.Tag Then
			frmMain.mintDuctCalc = 0
			
			' *** ﾌｧﾝタイプ　2013/02/22 START
			' ************************************************************************＊
			' 機器型式が変わった時、配線図属性文字列を更新する
			' ************************************************************************＊
			mstrStrings(7) = mstrHinban
			' Overwrites fields 1, 2, 3, 7 and 10 of the parsed attribute list before it is joined
			' back together. Every other field keeps its value.
			mstrStrings(2) = CStr(MintKikiType)
			mstrStrings(1) = MstrKigou
			mstrStrings(3) = mstrHinmei
			mstrStrings(10) = CStr(mintShapeType)
			z.strStrings = ""
			' Joins the pCnt fields with commas and no trailing comma. For example, fields "a",
			' "b" and "c" give "a,b,c".
			For	zz = 0 To pCnt - 1
				z.strStrings = z.strStrings & mstrStrings(zz) 
				
				If zz = (pCnt - 1) Then
					
				Else
					z.strStrings = z.strStrings & ","
				End If
			Next 
			'        ＊****************************************************************************＊
			'｢機器設定｣の該当部品の機器型式、寸法形状が変わった時、文字列「機器設定」を更新する
			'       ＊****************************************************************************＊
			'----- V2.0.0.6 ch　↓↓↓------------------------------------------------------------------------------
			frmMain.flexSystem(intHoodNo, 1) = mstrHinban
			'2012/11/16　UPDATE
			frmMain.flexSystem(intHoodNo, 4) = MintDsize
			frmMain.flexSystem(intHoodNo, 11) = MintKikiType
			frmMain.flexSystem(intHoodNo, 12) = mstrHinmei
			frmMain.flexSystem(intHoodNo, 22) = MstrColor
			
			cboNotchAll.Text = cboNotch.Text
			' SelectedIndex is zero-based, and the grid stores a one-based notch value. The first
			' entry is stored as 1, and the same value goes into columns 15, 18 and 21.
			frmMain.flexSystem(intHoodNo, 15) = cboNotchAll.SelectedIndex + 1
			frmMain.flexSystem(intHoodNo, 18) = cboNotchAll.SelectedIndex + 1
			frmMain.flexSystem(intHoodNo, 21) = cboNotchAll.SelectedIndex + 1

			'----- 2012/11/19
			frmMain.flexSystem(intHoodNo, 29) = MintKikiType
			frmMain.flexSystem(intHoodNo, 30) = CStr(frmHinSelect.MintKikiFlg_N)
			frmMain.flexSystem(intHoodNo, 31) = 0

			'機器設定が変わった時、機器制御仕様を取得する	'V1.0.0.4
			intIn_Out = 0
			intWork = 0
			' GetNotch_Calc_Setting fills intIn_Out and intWork by reference for the new model.
			' Both are zeroed first, so the values written to columns 19 and 20 are zero unless
			' the call sets them.
			Call GetNotch_Calc_Setting(mstrHinban, intIn_Out, intWork)
			frmMain.flexSystem(intHoodNo, 19) = intIn_Out
			frmMain.flexSystem(intHoodNo, 20) = intWork

			p = CShort(frmMain.flexSystem(intHoodNo, 11))
			'----- V2.0.0.6 ch　↑↑↑------------------------------------------------------------------------------
			
			'機器配置リストの更新	'2013/01/18 Sort~
			
			frmMain.flexBuzai(intBuzaiRow, 3) = mstrHinban
			'2012/11/16　UPDATE
			frmMain.flexBuzai(intBuzaiRow, 8) = MintDsize

			' Figure types 6, 9 and 5 keep their current size. All other types take the dialog's D
			' and W sizes.
			If z.intType = 6 Or z.intType = 9 Or z.intType = 5 Then
				'ｳﾞｰﾀﾞｯｸﾄ(真ん中)は更新しない
			Else
				' 2015/02/06 ch -------------------------------------------------------------------------->>>>
				' v900IPO形浴室が作成中に機器型式が変わったときの抗口位置のリセット
				z.lngValue7 = CInt(CDblSafty(CStr(mintSizeD)) / CDblSafty(frmMain.lblScalePlanning.Text))
				z.lngValue5 = CInt(CDblSafty(CStr(mintSizeW)) / CDblSafty(frmMain.lblScalePlanning.Text))
				' 2015/02/06 ch -------------------------------------------------------------------------->>>>
			End If

			' ************************************************************************＊
			' 機器型式が変わった時、機器配置図上プロットされている機器記号、ﾀｲﾌﾟを更新
			' 2011/06/02
			' ************************************************************************＊
			For	i = 0 To 19
				' Clears the twenty placed-point coordinates and copies the form's connection
				' point definitions onto the figure. The loops below treat a nonzero X as a placed
				' point, so stale coordinates from the old model are not carried over.
				z.RAPointWork(i).X = 0
				z.RAPointWork(i).Y = 0
				z.ConPointWork(i) = ConPointWork(i)
			Next 
			'----- V2.0.0.6 ch　↓↓↓------------------------------------------------------------------------------
			
			z.intFaceCnt_R = mintFaceCnt_R
			z.intFaceCnt_L = mintFaceCnt_L
			z.intFaceCnt_U = mintFaceCnt_U
			z.intFaceCnt_D = mintFaceCnt_D
			'----- V2.0.0.6 ch　↑↑↑------------------------------------------------------------------------------
			
			frmMain.leadMain(intWk).ForceRepaint()
			
			' Repaints once more when the figure's base position is negative in either axis.
			If z.lngValue1 < 0 Or z.lngValue2 < 0 Then
				frmMain.leadMain(intWk).ForceRepaint()
			End If
			
			' ************************************************************************
			' 2013/01/18
			' 配置されている機器の図面上の設置位置を更新
			' *****************>
			If flexSetuzoku.Rows.Count > 1 Then
				' flexSetuzoku row i matches point index k, with rows shifted by one for the
				' header, so point k=2 goes to row 3. i advances even when a point is skipped,
				' which keeps rows and points aligned.
				i = 1
				For	k = 0 To 19
					If z.RAPointWork(k).X > 0 Then
						flexSetuzoku(i, 10) = z.RAPointWork(k).X
						flexSetuzoku(i, 11) = z.RAPointWork(k).Y
					End If
					i = i + 1
				Next k
			End If
			
			
			' 配置されている機器をflexPointより取り除く
			For	k = frmMain.flexPoint.Rows.Count - 1 To 1 Step -1
				' Walks backwards because RemoveItem shifts later rows up. A forward walk would
				' skip the row after each removal.
				If frmMain.flexPoint(k, 0) = dintBuzaiID Then
					frmMain.flexPoint.RemoveItem(k)
				End If
			Next 
			
			' 図面削除時、ゾーン属性を更新
			If flexSetuzoku.Rows.Count > 1 Then
				' Adds one flexPoint row for each placed point of this part. The point number is
				' i+1, and the link columns 7 to 9 are copied from flexSetuzoku row i+1.
				For	i = 0 To 20
					k = i + 1
					If z.RAPointWork(i).X <> 0 Then
						frmMain.flexPoint.Rows.Count = frmMain.flexPoint.Rows.Count + 1
						j = frmMain.flexPoint.Rows.Count - 1
						frmMain.flexPoint(j, 0) = dintBuzaiID
						frmMain.flexPoint(j, 1) = i + 1
						frmMain.flexPoint(j, 2) = z.strKigou
						frmMain.flexPoint(j, 3) = z.RAPointWork(i).X
						frmMain.flexPoint(j, 4) = z.RAPointWork(i).Y
						frmMain.flexPoint(j, 5) = z.ConPointWork(i).Syu
						'----- V2.0.0.6 ch　↓↓↓------------------------------------------------------------------------------
						frmMain.flexPoint(j, 6) = z.ConPointWork(i).Dsize
						'----- V2.0.0.6 ch　↑↑↑------------------------------------------------------------------------------
						
						
						frmMain.flexPoint(j, 7) = flexSetuzoku(k, 7)
						frmMain.flexPoint(j, 8) = flexSetuzoku(k, 8)
						frmMain.flexPoint(j, 9) = flexSetuzoku(k, 9)
						
					End If
				Next i
			End If
			
			' 配置済みの機器を配置リストにセットする
			j = 0
			For	i = 1 To frmMain.flexPoint.Rows.Count - 1
				' Clears links from START or END points that point back to this part with link
				' kind "D". The re-added points above carry the current links.
				If (frmMain.flexPoint(i, 7) = dintBuzaiID) And (frmMain.flexPoint(i, 9) = "D") And (frmMain.flexPoint(i, 2) = "START" Or frmMain.flexPoint(i, 2) = "END") Then
					frmMain.flexPoint(i, 7) = 0
					frmMain.flexPoint(i, 8) = 0
					frmMain.flexPoint(i, 9) = ""
					j = j + 1
				End If
			Next i
			' *****************>
			
			
			
			' 機器がフード類の時
			j = 0
			p = 0
			zu = Nothing
			ReDim strStrings(-1)
			For	i = 1 To frmMain.flexPoint.Rows.Count - 1
				' For each "D" point of this part that has a link, the linked part's point rows
				' are updated to the point's new coordinates. The link is also made to point back
				' to this part.
				If frmMain.flexPoint(i, 0) = dintBuzaiID And frmMain.flexPoint(i, 2) = "D" Then
					If frmMain.flexPoint(i, 7) <> 0 Then
						intPoint_D = CShort(frmMain.flexPoint(i, 7))

						' FindRow gives the first flexPoint row of the linked part. Only that row
						' and the next (p = 0 and 1) are checked for a point number equal to the
						' stored linked point number in column 8.
						j = CShort(frmMain.flexPoint.FindRow(CStr(intPoint_D), 1, 0, False, True, False))
						If j <> -1 Then
							p = 0
							Do 
								If frmMain.flexPoint(j + p, 1) = frmMain.flexPoint(i, 8) Then
									' Keeps the linked point's old coordinates. They are needed to
									' find which end of a type 43 figure sat on that point.
									FigPointL = CShort(frmMain.flexPoint(j + p, 3))
									FigPointS = CShort(frmMain.flexPoint(j + p, 4))
									
									frmMain.flexPoint(j + p, 3) = frmMain.flexPoint(i, 3)
									frmMain.flexPoint(j + p, 4) = frmMain.flexPoint(i, 4)
									frmMain.flexPoint(j + p, 7) = frmMain.flexPoint(i, 0)
									frmMain.flexPoint(j + p, 8) = frmMain.flexPoint(i, 1)
									frmMain.flexPoint(j + p, 9) = frmMain.flexPoint(i, 2)
									
									'Z属性の変更
									intPoint_D = CShort(frmMain.flexPoint(i, 7))
									' A type 43 figure whose field 6 equals the linked part ID has
									' whichever end matches the old coordinates moved to the new
									' ones. Only the first matching figure is changed.
									For	Each zu In mcolZukeis
										If (zu.intType = 43) Then
											Zcnt = SplitStringByDelimiter(zu.strStrings, strStrings, ",")
											zz = CIntSafty(strStrings(6))
											If (CDbl(strStrings(6)) = intPoint_D) Then
												If ((FigPointL = zu.lngValue1) And (FigPointS = zu.lngValue2)) Then
													zu.lngValue1 = CInt(frmMain.flexPoint(i, 3))
													zu.lngValue2 = CInt(frmMain.flexPoint(i, 4))
													Exit For
												ElseIf ((FigPointL = zu.lngValue3) And (FigPointS = zu.lngValue4)) Then
													zu.lngValue3 = CInt(frmMain.flexPoint(i, 3))
													zu.lngValue4 = CInt(frmMain.flexPoint(i, 4))
													Exit For
												End If
											End If
										End If
									Next zu
									Exit Do
								End If
								p = p + 1
								' Gives up after two rows, so a point stored further down is left
								' unlinked.
								If p > 1 Then
									Exit Do
								End If
							Loop 
						End If
					End If
				End If
			Next i
			' *****************<2013/01/18-2
		End If
		
		
		' *****************>
		' 2013/01/18
		' 機器が接続されている場合、そのフードも接続
		' *****************>
		
		' コントロールされている機器（スイッチ、インバーター等）を取得
		ch = 1
		' Runs whether or not the model changed. For every connection row ticked in column 4, each
		' flexPoint link between that device and point is cleared in both directions: rows that
		' are the device point and rows that point to it.
		Do While (ch <= (flexSetuzoku.Rows.Count - 1))
			
			If flexSetuzoku(ch, 4) = True Then
				intSetuzoku = CShort(flexSetuzoku(ch, 7))
				intPoint_Set = CShort(flexSetuzoku(ch, 8))
				For	i = 1 To frmMain.flexPoint.Rows.Count - 1
					
					If (frmMain.flexPoint(i, 0) = intSetuzoku) And (frmMain.flexPoint(i, 1) = intPoint_Set) Then
						'"接続機器" - "機器"を取り除く
						frmMain.flexPoint(i, 7) = 0
						frmMain.flexPoint(i, 8) = 0
						frmMain.flexPoint(i, 9) = ""
					End If
					
					If (frmMain.flexPoint(i, 7) = intSetuzoku) And (frmMain.flexPoint(i, 8) = intPoint_Set) Then
						'"接続機器" - "機器"を取り除く
						frmMain.flexPoint(i, 7) = 0
						frmMain.flexPoint(i, 8) = 0
						frmMain.flexPoint(i, 9) = ""
					End If
					
				Next i
			End If
			ch = ch + 1
		Loop 
		' *****************<
		
		'2012/10/17 カラーの判定分岐
		If MstrColor <> lblColor.Text Then
			' The color is written only when it differs from the label shown on the form.
			frmMain.flexSystem(intHoodNo, 22) = MstrColor
		End If
		
		
		'v1.0.1.2 カットフローが変わったときの対応2013/4/5
		cboNotchAll.Text = cboNotch.Text
		' cboNotch.Tag holds the notch as loaded. On change, field 9 of the attribute string gets
		' the one-based index and the string is rejoined the same way as above.
		If cboNotch.Text <> cboNotch.Tag Then
			mstrStrings(9) = CStr(cboNotchAll.SelectedIndex + 1)
			z.strStrings = ""
			For	zz = 0 To (pCnt - 1) 
				z.strStrings = z.strStrings & mstrStrings(zz) 
				
				If zz = (pCnt - 1) Then
					
				Else
					z.strStrings = z.strStrings & ","
				End If
				
			Next 
			cboNotchAll.Text = cboNotch.Text
			frmMain.flexSystem(intHoodNo, 15) = cboNotchAll.SelectedIndex + 1 '--- 自動制御機能追加
			frmMain.flexSystem(intHoodNo, 18) = cboNotchAll.SelectedIndex + 1 '--- 自動制御機能追加'2012/12/20
			frmMain.flexSystem(intHoodNo, 21) = cboNotchAll.SelectedIndex + 1 '--- 自動制御機能追加'V1.0.1.3
		End If
		
		'--- フロア情報追加
		If cboFloor.Text <> cboFloor.Tag Then
			' The floor text is always stored. The one-based floor index is stored only when a
			' list entry is selected, because SelectedIndex -1 would give 0.
			frmMain.flexBuzai(intBuzaiRow, 12) = cboFloor.Text
			If cboFloor.SelectedIndex >= 0 Then
				frmMain.flexBuzai(intBuzaiRow, 20) = cboFloor.SelectedIndex + 1
				frmMain.flexSystem(intHoodNo, 6) = cboFloor.SelectedIndex + 1
			End If
		End If
		
		'2013/02/08 部屋名フラグ化・ｱｲｺﾝ変更時にも色がつくように・部屋名追加フォームを「メイン画面」⇒「プロパティ一括表示」へ移行にて
		'2013/01/23 未入力時通常色に戻す
		If txtRoom.Text <> txtRoom.Tag Then
			
			'No Entry Room.
			If txtRoom.Text = " （直接入力）" Then
				
				' The direct-entry placeholder text is saved as an empty room name.
				txtRoom.Text = ""
				
			End If
			
			frmMain.flexBuzai(intBuzaiRow, 13) = txtRoom.Text
			frmMain.flexSystem(intHoodNo, 3) = txtRoom.Text
			
			
			'----- V2.0.0.5 ch ↓↓------------------------------------------------------------------------------
			If MintKobetu = 0 Then
				' Column 14 gets the room key from lbl6.Tag whether or not the room text changed.
				frmMain.flexBuzai(intBuzaiRow, 14) = CIntSafty(lbl6.Tag)
			Else
				frmMain.flexBuzai(intBuzaiRow, 14) = CIntSafty(lbl6.Tag)
			End If
			'----- V2.0.0.5 ch ↑↑------------------------------------------------------------------------------
		Else
			frmMain.flexBuzai(intBuzaiRow, 14) = CIntSafty(lbl6.Tag)
		End If
		
		' Trim removes the spaces around the line name before it is stored in column 33.
		frmMain.flexSystem(intHoodNo, 33) = Trim(txtKeitou.Text) '2013/02/01
		
		' Mode, area and apply settings are saved only while the mode combo is enabled.
		If cboKobetu.Enabled = True Then
			
			frmMain.flexSystem(intHoodNo, 10) = MintKobetu

			'V1.0.1.3
			frmMain.flexBuzai(intBuzaiRow, 24) = mintAreaNo
			frmMain.flexBuzai(intBuzaiRow, 25) = mintApplyKbn

			frmMain.flexSystem(intHoodNo, 5) = mintAreaNo
			frmMain.flexSystem(intHoodNo, 7) = mintApplyKbn

			'2012/11/05 INNER Guide ADD START
			If MintKobetu = 0 Then
				' In shared ("共用") mode, the label is built from mintApplyKbn minus 50. For
				' example, 51 gives "共用1".
				frmMain.flexSystem(intHoodNo, 2) = "共用" & (mintApplyKbn - 50)
			Else
				frmMain.flexSystem(intHoodNo, 2) = "個別"
			End If
			'2012/11/05 INNER Guide ADD END
		End If
		
		' 2012/12/02 ADD START
		' 機器の給排判定 1:給気,2:排気
		If frmMain.mintFanType > 0 Then
			Dim intQthro As Short
			Dim intQsup As Short
			Dim intRow_Fan As Short
			Dim intRow_Point As Short
			Dim intRow_RF As Short
			Dim intRow_F24 As Short
			Dim intRow_Z0 As Short
			Dim intRow_Addup As Short
			Dim intBaseX As Short
			Dim intBaseY As Short
			Dim intLoopLen As Short
			Dim sngZoom As Single
			
			intQthro = 0
			intQsup = 0
			intRow_Fan = 0
			intRow_Point = 0
			intRow_F24 = 0
			intRow_RF = 0
			intRow_Z0 = 0
			intRow_Addup = 0
			
			' These two lookups are replaced by the scan below, which resets both indexes to -1
			' before searching.
			intQthro = CShort(frmMain.flexBuzai.FindRow(CStr(mintHontaiID), intBuzaiRow + 1, 1, False, True, False))
			
			If intQthro = -1 Then
				intQsup = -1
			Else
				intQsup = CShort(frmMain.flexBuzai.FindRow(CStr(mintHontaiID), intQthro + 1, 1, False, True, False))
			End If
			
			intRow_Addup = 0
			intQthro = -1
			intQsup = -1
			' A body ID can own several flexBuzai rows. The scan starts at its first row and runs
			' to the end, so the last "E" or "F" row becomes intQthro and the last "R" row becomes
			' intQsup.
			intRow_Addup = CShort(frmMain.flexBuzai.FindRow(CStr(mintHontaiID), 1, 1, False, True, False))
			
			If intRow_Addup <> -1 Then
				'本体IDは複数回登場している可能性が在るので、それを下記で探す
				For	j = intRow_Addup To frmMain.flexBuzai.Rows.Count - 1
					If frmMain.flexBuzai(j, 1) = mintHontaiID Then
						If (frmMain.flexBuzai(j, 4) = "E") Or (frmMain.flexBuzai(j, 4) = "F") Then
							'排気ﾌｧﾝと判定された場合,IDを保存
							intQthro = j
						End If
						If frmMain.flexBuzai(j, 4) = "R" Then intQsup = j
					End If
				Next 
			End If
			
			'ｸﾞｽﾘと排気ファンを結ぶ接続線を検索
			If intQthro = -1 Or intQthro = intBuzaiRow Then
				' No separate fan row, or a fan row that is the hood's own row, means no fan
				' exists yet. One is created only when a fan model number is shown.
				intQthro = -1
				If Trim(lblHoodHinban.Text) <> "" Then
					' Each added row takes the next mintBuzaiID, so the fan row and the "Z0" row
					' get two new, consecutive part IDs.
					mintBuzaiID = mintBuzaiID + 1
					'Grid1行追加
					frmMain.flexBuzai.Rows.Count = frmMain.flexBuzai.Rows.Count + 1
					
					intQthro = frmMain.flexBuzai.Rows.Count - 1
					frmMain.flexBuzai(intQthro, 0) = L_W.ZumenID
					frmMain.flexBuzai(intQthro, 1) = mintHontaiID
					frmMain.flexBuzai(intQthro, 2) = mintBuzaiID
					frmMain.flexBuzai(intQthro, 3) = Trim(lblHoodHinban.Text)
					' GetInOut on the device flag in column 30 decides the air side. Results 1 and
					' 3 give symbol "E" with air "OA", and any other result gives "F" with air
					' "EA".
					intWork = GetInOut(CInt(frmMain.flexSystem(intHoodNo, 30))) '2013/02/22
					Select Case intWork
						Case 1, 3 '1:給気,2:排気,3:排気
							frmMain.flexBuzai(intQthro, 4) = "E"
							frmMain.flexBuzai(intQthro, 5) = "OA"
						Case Else '1:給気,2:排気,3:排気
							frmMain.flexBuzai(intQthro, 4) = "F"
							frmMain.flexBuzai(intQthro, 5) = "EA"
					End Select
					frmMain.flexBuzai(intQthro, 8) = MintDsize '寸法形状追加 2012.11.28
					
					'グスリと給気を結ぶ接続線を検索
					mintBuzaiID = mintBuzaiID + 1
					'Grid1行追加
					frmMain.flexBuzai.Rows.Count = frmMain.flexBuzai.Rows.Count + 1
					
					' The second new row is the "R" row with model "Z0". Its part ID is the fan
					' row's ID plus one.
					intQsup = frmMain.flexBuzai.Rows.Count - 1
					
					frmMain.flexBuzai(intQsup, 0) = L_W.ZumenID
					frmMain.flexBuzai(intQsup, 1) = mintHontaiID
					frmMain.flexBuzai(intQsup, 2) = mintBuzaiID
					frmMain.flexBuzai(intQsup, 3) = "Z0"
					frmMain.flexBuzai(intQsup, 4) = "R"
					
					frmMain.flexBuzai(intQsup, 8) = MintDsize '寸法形状追加 2012.11.28
					
					frmMain.flexBuzai(intQsup, 15) = "Z0" '2012/12/18
					
					frmMain.flexBuzai.Row = intQsup
				End If
			Else
				If Trim(lblHoodHinban.Text) = "" Then
					' A cleared fan model removes the fan's "R" row and its "E" or "F" row, and
					' both indexes are reset to -1 so the steps below treat the fan as absent.
					If intQsup <> -1 AndAlso frmMain.flexBuzai(intQsup, 4) = "R" Then frmMain.flexBuzai.Rows.Remove(intQsup)
					'2013/03/15
					If (frmMain.flexBuzai(intQthro, 4) = "E") Or (frmMain.flexBuzai(intQthro, 4) = "F") Then
						frmMain.flexBuzai.Rows.Remove(intQthro)
					End If
					intQthro = -1
					intQsup = -1
				End If
			End If
			'Z0,E,Fの更新 ************************************************<2013/01/18-2
			If intQthro = -1 Then
				intRow_Fan = 0
			Else
				' intRow_Fan is the fan row's part ID, or 0 when there is no fan. It keys the
				' fan's flexPoint row and the fan figure below.
				intRow_Fan = CShort(frmMain.flexBuzai(intQthro, 2))
				' The fan row follows a changed model number but is never blanked here. Removal is
				' handled above.
				If Trim(CStr(frmMain.flexBuzai(intQthro, 3))) <> Trim(lblHoodHinban.Text) Then
					If Trim(lblHoodHinban.Text) <> "" Then
						frmMain.flexBuzai(intQthro, 3) = Trim(lblHoodHinban.Text)
					End If
				End If
				
				If intQsup = -1 Then
					intRow_RF = 0
				Else
					intRow_RF = CShort(frmMain.flexBuzai(intQsup, 2))
				End If
			End If
			
			'2013/04/10
			'Z0の空気種類を共通化Start
			i = 0
			' Connection point 0 of the hood is reset to face "L". Its air kind comes from the
			' same GetInOut mapping as the fan row, and it ends with a left-face count of 1.
			z.intFaceCnt_L = 0
			z.ConPointWork(i).Face = "L"
			intWork = GetInOut(CInt(frmMain.flexSystem(intHoodNo, 30)))
			Select Case intWork
				Case 1, 3 '1:給気,2:排気,3:排気 
					z.ConPointWork(i).Syu = "OA"
				Case Else '1:給気,2:排気,3:排気 
					z.ConPointWork(i).Syu = "EA"
			End Select

			'----- V2.0.0.6 ch　↓↓↓------------------------------------------------------------------------------
			z.ConPointWork(i).Dsize = MintDsize
			'----- V2.0.0.6 ch　↑↑↑------------------------------------------------------------------------------
			
			'接続されているﾌｧﾝである
			z.intFaceCnt_L = z.intFaceCnt_L + 1
			
			' intRow_F24 is 1 from here on when a fan row exists, so the fan symbol is created or
			' updated below rather than removed.
			If intQthro <> -1 Then
				' intRow_F24 is 1 from here on when a fan row exists, so the fan symbol is created
				' or updated below rather than removed.
				intRow_F24 = 1
			End If
			'グスリを含む接続線検索 ************************************************
			intRow_Point = CShort(frmMain.flexPoint.FindRow(CStr(dintBuzaiID), 1, 0, False, True, False))
			' *****************<2013/01/18-2
			If intRow_Point = -1 Then
				
				' With no point rows yet for this part, the figure is drawn once through a client
				' DC so its placed points are filled before they are copied into flexPoint.
				hDC = frmMain.leadMain(frmMain.TabControl.SelectedIndex).GetClientDC()
				z.Draw(hDC)
				frmMain.leadMain(frmMain.TabControl.SelectedIndex).ReleaseClientDC()
				
				i = 0
				Do 
					' Nonzero points become rows. Link value 9999 with kind "Z" marks a hood with
					' no fan, and cleared links mark one that has a fan.
					If z.RAPointWork(i).X <> 0 Then
						frmMain.flexPoint.Rows.Count = frmMain.flexPoint.Rows.Count + 1
						intRow_Point = frmMain.flexPoint.Rows.Count - 1
						frmMain.flexPoint(intRow_Point, 0) = dintBuzaiID
						frmMain.flexPoint(intRow_Point, 1) = i + 1
						frmMain.flexPoint(intRow_Point, 2) = z.strKigou
						frmMain.flexPoint(intRow_Point, 3) = z.RAPointWork(i).X
						frmMain.flexPoint(intRow_Point, 4) = z.RAPointWork(i).Y
						frmMain.flexPoint(intRow_Point, 5) = z.ConPointWork(i).Syu
						
						frmMain.flexPoint(intRow_Point, 6) = MintDsize
						'Z属性追加
						If intRow_F24 = 0 Then
							frmMain.flexPoint(intRow_Point, 7) = 9999
							frmMain.flexPoint(intRow_Point, 8) = 0
							frmMain.flexPoint(intRow_Point, 9) = "Z"
						Else
							frmMain.flexPoint(intRow_Point, 7) = 0
							frmMain.flexPoint(intRow_Point, 8) = 0
							frmMain.flexPoint(intRow_Point, 9) = ""
						End If
						
					End If
					i = i + 1
				Loop While i <= 20
			Else
				' With existing rows, only the first point row of the part is relinked. The 9999
				' marker is cleared only if it is present, so a real link is kept.
				If intRow_F24 = 0 Then
					frmMain.flexPoint(intRow_Point, 7) = 9999
					frmMain.flexPoint(intRow_Point, 8) = 0
					frmMain.flexPoint(intRow_Point, 9) = "Z"
				Else
					If frmMain.flexPoint(intRow_Point, 7) = 9999 Then
						frmMain.flexPoint(intRow_Point, 7) = 0
						frmMain.flexPoint(intRow_Point, 8) = 0
						frmMain.flexPoint(intRow_Point, 9) = ""
					End If
				End If
			End If
			' *****************<
			
			intRow_Addup = CShort(frmMain.flexPoint.FindRow(CStr(intRow_Fan), 1, 0, False, True, False))
			
			' The fan's point row is keyed by intRow_Fan. With a fan, a missing row is added as
			' point 1 with zero coordinates, which the drawing step below fills in.
			If intRow_Addup = -1 Then
				If intRow_F24 = 1 Then
					'Grid1行追加
					frmMain.flexPoint.Rows.Count = frmMain.flexPoint.Rows.Count + 1
					
					intRow_Addup = frmMain.flexPoint.Rows.Count - 1
					frmMain.flexPoint(intRow_Addup, 0) = intRow_Fan
					frmMain.flexPoint(intRow_Addup, 1) = 1
					frmMain.flexPoint(intRow_Addup, 2) = frmMain.flexBuzai(intQthro, 4)
					frmMain.flexPoint(intRow_Addup, 3) = 0
					frmMain.flexPoint(intRow_Addup, 4) = 0
					frmMain.flexPoint(intRow_Addup, 5) = frmMain.flexBuzai(intQthro, 5)
					
					frmMain.flexPoint(intRow_Addup, 6) = MintDsize
					'Z属性追加
					frmMain.flexPoint(intRow_Addup, 7) = 0
					frmMain.flexPoint(intRow_Addup, 8) = 0
					frmMain.flexPoint(intRow_Addup, 9) = ""
				End If
			Else
				If intRow_F24 = 0 Then
					' With no fan, any leftover point row for the fan ID is removed.
					frmMain.flexPoint.Rows.Remove(intRow_Addup)
				Else
					' An existing fan point row follows the fan row's current symbol and air kind.
					frmMain.flexPoint(intRow_Addup, 2) = frmMain.flexBuzai(intQthro, 4)
					frmMain.flexPoint(intRow_Addup, 5) = frmMain.flexBuzai(intQthro, 5)
				End If
			End If
			
			'***********************************************************************************************************
			With frmMain.leadMain(frmMain.TabControl.SelectedIndex)
				ch = 0
				' intRow_F24 = 1 means a fan exists. The hood's base position is kept before z is
				' rebound to the fan figure.
				If intRow_F24 = 1 Then
					intBaseX = 0
					intBaseY = 0
					intBaseX = CShort(z.lngValue1)
					intBaseY = CShort(z.lngValue2)
					z = Nothing
					
					' 2012/12/9 チェック変更　行ごと同一機器名で、機器の個数分、一つの行に入れる
					'外したため(行ごとの一つの機器名に含まれないため)全部一つの行に入れる
					
					For	Each z In mcolZukeis
						' A fan figure is any figure of type 29, 30 or 12 whose field 6 equals the
						' fan's part ID. ch becomes 1 when one is found.
						If z.intType = 29 Or z.intType = 30 Or z.intType = 12 Then
							pCnt = SplitStringByDelimiter(z.strStrings, mstrStrings, ",")
							
							If (CDbl(mstrStrings(6)) = intRow_Fan) Then
								ch = 1
								Exit For
							End If
						End If
					Next z
					
					'----- V2.0.0.6 ch　↓↓↓------------------------------------------------------------------------------
					
					If ch = 0 Then
						z = New Zukei
						' Fan figure type follows GetInOut: 1 gives 29, 3 gives 12, and any other
						' result gives 30.
						Select Case GetInOut(CInt(frmMain.flexSystem(intHoodNo, 30)))
							Case 1
								z.intType = 29
							Case 3
								z.intType = 12
							Case Else
								z.intType = 30
						End Select
						
						
						' The new fan figure is placed at the hood's base position plus m2b(5) on
						' both axes.
						z.lngValue1 = intBaseX + m2b(5)
						z.lngValue2 = intBaseY + m2b(5)

						' ｶﾞｽｸﾞﾘﾙｰﾌﾟ
						' ************************************************************************＊
						' ガス中メサイズの無限ループ現象　2011/06/02
						' ************************************************************************＊
						
						' v900用修正 2014/09/14
						intWork = 0
						intLoopLen = 60
						intWork = intLoopLen * 6
						' The length is 60 × 6 = 360 divided by the plan scale. For example, scale
						' 10 gives 36.
						z.lngValue5 = CInt(intWork / CDblSafty(frmMain.lblScalePlanning.Text))

						z.lngValue6 = 270
						z.blnSelect = False
						
						z.sngValue9 = 1
						sngZoom = 1
						
						' ************************************************************************＊
						' 2011/06/02 Add End
						' ************************************************************************＊
						z.sngValue9 = 1
						
						' 2011/06/02 Memo End
						' --------
						z.lngKikiType = 1
						z.lngDsize = MintDsize
						
						z.strKigou = CStr(frmMain.flexBuzai(intQthro, 4))
						z.strHinban = CStr(frmMain.flexBuzai(intQthro, 3))
						
						z.intZumenID = L_W.ZumenID
						' Builds thirteen comma-separated fields. Field 6 is the fan's part ID,
						' which the lookups above and the removal loop below read back.
						z.strStrings = CStr(L_W.ZumenID) & "," & frmMain.flexBuzai(intQthro, 4) & "," & CStr(1) & "," & "" & ","
						Select Case GetInOut(CInt(frmMain.flexSystem(intHoodNo, 30)))
							' 1:給気,2:排気,3:排気   
							Case 1
								z.strStrings = z.strStrings & "HoodSp,"
							Case 3
								z.strStrings = z.strStrings & "HoodQhi,"
							Case Else
								z.strStrings = z.strStrings & "HoodEx,"
						End Select
						
						z.strStrings = z.strStrings & CStr(mintHontaiID) & "," & CStr(intRow_Fan) & "," & Trim(CStr(frmMain.flexBuzai(intQthro, 3))) & "," & CStr(0) & "," & CStr(0) & ","
						z.strStrings = z.strStrings & CStr(1) & "," & CStr(0) & "," & CStr(0)
						
						'--- 自動カット追加
						i = 0
						z.ConPointWork(i).Face = "L" 'R 2013/07/09
						Select Case z.intType
							Case 29, 12
								z.ConPointWork(i).Syu = "OA"
							Case 30
								z.ConPointWork(i).Syu = "EA"
						End Select
						'----- V2.0.0.6 ch　↓↓↓------------------------------------------------------------------------------
						z.ConPointWork(i).Dsize = MintDsize
						
						'----- V2.0.0.6 ch　↑↑↑------------------------------------------------------------------------------
						
						'接続されているﾌｧﾝである
						z.intFaceCnt_L = 1

						' Only a newly built figure is added to the collection. A found figure is
						' updated in place.
						mcolZukeis.Add(z)
					Else
						'----- V2.0.0.6 ch　↓↓↓------------------------------------------------------------------------------
						Select Case GetInOut(CInt(frmMain.flexSystem(intHoodNo, 30)))
							Case 1
								z.intType = 29
								'----- V2.0.0.6 ch　↑↑↑------------------------------------------------------------------------------
							Case 3
								z.intType = 12
							Case Else
								z.intType = 30
						End Select
						' Rewrites the found fan figure with the same type, symbol, model and
						' attribute layout as a new one. Position and size are left as they are.
						z.lngDsize = MintDsize
						z.strKigou = CStr(frmMain.flexBuzai(intQthro, 4))
						z.strHinban = CStr(frmMain.flexBuzai(intQthro, 3))
						z.strStrings = CStr(L_W.ZumenID) & "," & frmMain.flexBuzai(intQthro, 4) & "," & CStr(1) & "," & "" & ","
						Select Case GetInOut(CInt(frmMain.flexSystem(intHoodNo, 30)))
							' 1:給気,2:排気,3:排気 
							Case 1
								z.strStrings = z.strStrings & "HoodSp,"
							Case 3
								z.strStrings = z.strStrings & "HoodQhi,"
							Case Else
								z.strStrings = z.strStrings & "HoodEx,"
						End Select
						
						z.strStrings = z.strStrings & CStr(mintHontaiID) & "," & CStr(intRow_Fan) & "," & Trim(CStr(frmMain.flexBuzai(intQthro, 3))) & "," & CStr(0) & "," & CStr(0) & ","
						
						z.strStrings = z.strStrings & CStr(1) & "," & CStr(0) & "," & CStr(0)
						'--- 自動カット追加
						i = 0
						z.ConPointWork(i).Face = "L" 'R 2013/07/09
						Select Case z.intType
							Case 29, 12
								z.ConPointWork(i).Syu = "OA"
							Case 30
								z.ConPointWork(i).Syu = "EA"
						End Select
						
						'----- V2.0.0.6 ch　↓↓↓------------------------------------------------------------------------------
						z.ConPointWork(i).Dsize = MintDsize
						'----- V2.0.0.6 ch　↑↑↑------------------------------------------------------------------------------
						
						'接続されているﾌｧﾝである
						z.intFaceCnt_L = 1
					End If
					
					hDC = frmMain.leadMain(frmMain.TabControl.SelectedIndex).GetClientDC()
					' Drawing while selected fills the fan's placed points. Each nonzero point
					' overwrites the fan's point row, so the last one wins; the figure is then
					' deselected.
					z.blnSelect = True
					z.Draw(hDC)
					
					frmMain.leadMain(frmMain.TabControl.SelectedIndex).ReleaseClientDC()
					
					i = 0
					Do 
						If z.RAPointWork(i).X <> 0 Then
							frmMain.flexPoint(intRow_Addup, 3) = z.RAPointWork(i).X
							frmMain.flexPoint(intRow_Addup, 4) = z.RAPointWork(i).Y
							frmMain.flexPoint(intRow_Addup, 5) = z.ConPointWork(i).Syu
						End If
						i = i + 1
					Loop While i <= 20
					
					z.blnSelect = False
				Else
					z = Nothing
					' Removes every figure whose field 6 equals intRow_Fan. After each removal the
					' scan restarts from item 1, because Remove shifts the one-based indexes.
					Do While True
						
						For	zz = 1 To mcolZukeis.Count
							
							z = mcolZukeis.Item(zz)
							pCnt = SplitStringByDelimiter(z.strStrings, mstrStrings, ",")
							If CDbl(mstrStrings(6)) = intRow_Fan Then
								'----- V2.0.0.6 ch　↓↓↓------------------------------------------------------------------------------
								mcolZukeis.Remove(zz)
								'----- V2.0.0.6 ch　↑↑↑------------------------------------------------------------------------------
								Exit For
							End If
							z = Nothing
						Next 
						' zz reaches Count + 1 only when a full pass found no match. For example,
						' two matching figures take three passes.
						If zz = mcolZukeis.Count + 1 Then
							Exit Do
						End If
					Loop 
					
				End If
			End With
			
		End If
		'***********************************************************************************************************
		z = Nothing
		' ************************************************************************＊
		' 2011/06/02
		' 無限ループにならない様に追加
		' ************************************************************************＊
		
		' *****************>
		' 2013/01/18
		' コントローラ(インバーター)を同一部屋に自動計算で設置する
		' ************************************************************<2013/02/18
		' *****************>
		' 部屋追加時、フラグをたてグリッドにて計算
		intWk = 0
		' Each part has one flexBuzaiQhi24 row, found by part ID in column 1. A missing row is
		' added with the body and part IDs.
		intWk = CShort(frmMain.flexBuzaiQhi24.FindRow(CStr(dintBuzaiID), 1, 1, False, True, False))
		If intWk = -1 Then
			frmMain.flexBuzaiQhi24.Rows.Add()
			intWk = frmMain.flexBuzaiQhi24.Rows.Count - 1
			frmMain.flexBuzaiQhi24(intWk, 0) = mintHontaiID
			frmMain.flexBuzaiQhi24(intWk, 1) = dintBuzaiID
		End If
		'一度設置された部屋は移動まで再設置されない2013/02/18
		If intWk <> -1 Then
			frmMain.flexBuzaiQhi24.Row = intWk
			intCol = 1
			' Copies the three airflows into columns 2 to 4 and the five part quantities into the
			' odd columns 5 to 13.
			frmMain.flexBuzaiQhi24(intWk, 2) = CDecSafty(flexInQ(InQRowIndex.Q0, intCol))
			frmMain.flexBuzaiQhi24(intWk, 3) = CDecSafty(flexInQ(InQRowIndex.QY, intCol))
			frmMain.flexBuzaiQhi24(intWk, 4) = CDecSafty(flexInQ(InQRowIndex.Q1, intCol))
			intCol = 3
			frmMain.flexBuzaiQhi24(intWk, 5) = CIntSafty(flexQhiDBuzai(BuzaiRowIndex.Buzai_1, intCol))
			frmMain.flexBuzaiQhi24(intWk, 7) = CIntSafty(flexQhiDBuzai(BuzaiRowIndex.Buzai_2, intCol))
			frmMain.flexBuzaiQhi24(intWk, 9) = CIntSafty(flexQhiDBuzai(BuzaiRowIndex.Buzai_3, intCol))
			frmMain.flexBuzaiQhi24(intWk, 11) = CIntSafty(flexQhiDBuzai(BuzaiRowIndex.Buzai_4, intCol))
			frmMain.flexBuzaiQhi24(intWk, 13) = CIntSafty(flexQhiDBuzai(BuzaiRowIndex.Buzai_5, intCol))
		End If
		' 2013/02/18 *****************<
		
		' SW, インバーター(コントローラー)をFD用メサイズと同様のサイズとする
		intSetuzoku = 0
		j = 0
		' *****************<2013/01/18-2
		If flexSetuzoku.Rows.Count > 1 Then
			' The first connection row's device ID in column 7 is looked up in flexBuzai, and its
			' column 16 is set to 1 when a row is found.
			intSetuzoku = CShort(flexSetuzoku(1, 7))
			j = CShort(frmMain.flexBuzai.FindRow(CStr(intSetuzoku), 1, 2, False, True, False))
			If j <> -1 Then
				frmMain.flexBuzai(j, 16) = 1
			End If
		End If
		' 2013/01/30
		If cboSW.Visible = True Then
			' The no-switch choice ("スイッチなし") sets flag column 21 to 1. With the switch list
			' hidden, the flag and the switch model are cleared.
			If mstrSWHinban = "スイッチなし" Then
				frmMain.flexBuzai(intBuzaiRow, 21) = 1
			Else
				frmMain.flexBuzai(intBuzaiRow, 21) = 0
			End If
			frmMain.flexBuzai(intBuzaiRow, 26) = mstrSWHinban
		Else
			frmMain.flexBuzai(intBuzaiRow, 21) = 0
			frmMain.flexBuzai(intBuzaiRow, 26) = ""
		End If
		
		'フラップ挿入
		With frmMain
			' Sorts flexSystem by body after all writes, since rows may have been added or changed
			' above.
			Call Hontai_Sort(.flexSystem) '機器仕様から本体順にソート
		End With
		
		Me.Close()
		
	End Sub
End Class
