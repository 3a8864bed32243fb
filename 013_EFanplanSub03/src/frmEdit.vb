' Lets the user rework one block of rows in frmMitu's flexMitu grid: the local flexMitu holds up
' to ten detail rows, and flexBuzai holds up to fifty part rows. Load builds both grids and sets
' the form Tag, so Activated colours and marks rows once. Edits in flexBuzai look up the part
' number in the master, fill in name and price, and recompute the amount. Apply validates the
' parts, deletes rows txtPos_0..txtPos_1 in frmMitu, inserts the local detail rows and then the
' parts in their place, and closes. mstrPreHinban carries the old part number from BeforeEdit to
' AfterEdit, and mblnDuctBlock switches off the 印字 toggle.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Friend Class frmEdit
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Part number in column 3 as it was when editing began. AfterEdit compares the new number with
	''' it, and clears name, price and amount only when the number really changed and the master has
	''' no entry.
	''' </summary>
	Private mstrPreHinban As String = ""
	''' <summary>
	''' When True, column 5 can't be toggled and the green marking in Activated is skipped. Load
	''' resets it to False, so a value set before Load is lost.
	''' </summary>
	Friend mblnDuctBlock As Boolean = False


	''' <summary>
	''' Sets the layout of both grids. Columns 9 to 22 are hidden (width 0) but still carry row
	''' flags that other handlers read: 14, 16, 17, 18 and 20 in flexMitu, 18 in flexBuzai.
	''' </summary>
	Private Sub InitilizeControls()

		'明細
		With Me.flexMitu
			' The Tag "On" guard skips only the flexMitu setup on a repeat call; flexBuzai below
			' is rebuilt every time.
			If .Tag = "On" Then Exit Sub

			' One title row plus ten data rows. cmdApply copies exactly these ten data rows back,
			' empty or not.
			.Rows.Count = 11 ' 行数
			.Cols.Count = 23 ' 列数

			.Rows.Fixed = 1 'タイトル行
			.Cols.Fixed = 0

			.SetData(0, 0, "No")
			.SetData(0, 1, "表紙明細")
			.SetData(0, 2, "系統")
			.SetData(0, 3, "   　　 品  　番")
			.SetData(0, 4, "            品    名")
			.SetData(0, 5, "印字")
			.SetData(0, 6, "数量")
			.SetData(0, 7, "　単　　価　")
			.SetData(0, 8, "　金　　額　")

			.SelectionMode = SelectionModeEnum.Cell
			.FocusRect = FocusRectEnum.Heavy
			.AllowMerging = AllowMergingEnum.Free

			.Cols(0).AllowMerging = True 'No
			.Cols(1).AllowMerging = True '表紙明細
			.Cols(2).AllowMerging = True '系統

			' Widths are multiples of lblDummy's width, so the layout follows that label's font;
			' e.g. 品名 is fifteen label widths.
			.Cols(0).WidthDisplay = Me.lblDummy.Width * 2 'No
			.Cols(1).WidthDisplay = 0 '表紙明細
			.Cols(2).WidthDisplay = Me.lblDummy.Width * 7 '系統
			.Cols(3).WidthDisplay = Me.lblDummy.Width * 7 '品番
			.Cols(4).WidthDisplay = Me.lblDummy.Width * 15 '品名
			.Cols(5).WidthDisplay = (Me.lblDummy.Width * 2.5) '印字
			.Cols(6).WidthDisplay = (Me.lblDummy.Width * 2.5) '数量

			.Cols(7).WidthDisplay = (Me.lblDummy.Width * 4) '単価
			.Cols(8).WidthDisplay = (Me.lblDummy.Width * 5) '金額
			.Cols(9).WidthDisplay = 0

			For intC As Short = 10 To 17
				.Cols(intC).WidthDisplay = 0
			Next intC

			.Cols(18).WidthDisplay = 0
			.Cols(19).WidthDisplay = 0
			.Cols(20).WidthDisplay = 0
			.Cols(21).WidthDisplay = 0
			.Cols(22).WidthDisplay = 0

		End With
		Me.flexMitu.Tag = "On"

		With Me.flexBuzai
			' One title row plus fifty part rows.
			.Rows.Count = 51 ' 行数
			.Cols.Count = 23 ' 列数

			.Rows.Fixed = 1 'タイトル行
			.Cols.Fixed = 0

			.SetData(0, 0, "No")
			.SetData(0, 1, "表紙明細")
			.SetData(0, 2, "系統")
			.SetData(0, 3, "   　　 品  　番")
			.SetData(0, 4, "            品    名")
			.SetData(0, 5, "印字")
			.SetData(0, 6, "数量")
			.SetData(0, 7, "　単　　価　")
			.SetData(0, 8, "　金　　額　")
			.SetData(0, 9, "          備　　考")

			.SelectionMode = SelectionModeEnum.Cell
			.FocusRect = FocusRectEnum.Heavy
			.AllowMerging = AllowMergingEnum.Free

			.Cols(0).AllowMerging = True 'No
			.Cols(1).AllowMerging = True '表紙明細
			.Cols(2).AllowMerging = True '系統

			.Cols(0).WidthDisplay = 0 'No
			.Cols(1).WidthDisplay = 0 '表紙明細
			.Cols(2).WidthDisplay = 0 '系統
			.Cols(3).WidthDisplay = Me.lblDummy.Width * 7 '品番
			.Cols(4).WidthDisplay = Me.lblDummy.Width * 15 '品名
			.Cols(5).WidthDisplay = 0 '印字
			.Cols(6).WidthDisplay = (Me.lblDummy.Width * 2.5) '数量
			.Cols(7).WidthDisplay = (Me.lblDummy.Width * 4) '単価
			.Cols(8).WidthDisplay = (Me.lblDummy.Width * 5) '金額
			' 備考 is shown here only, and AfterEdit fills it from getOEM_Kbn.
			.Cols(9).WidthDisplay = (Me.lblDummy.Width * 11.5) '備考

			For intC As Short = 10 To 18
				.Cols(intC).WidthDisplay = 0
			Next intC

			.Cols(19).WidthDisplay = 0
			.Cols(20).WidthDisplay = 0
			.Cols(21).WidthDisplay = 0
			.Cols(22).WidthDisplay = 0

			' Row order matters: parts are written to frmMitu in this order and numbered in column
			' 15.
			.AllowSorting = AllowSortingEnum.None
		End With

	End Sub

	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click

		Dim i As Short
		Dim j As Short
		Dim lngS As Short
		Dim lngE As Short
		Dim lngC As Short
		Dim lngR As Short
		Dim lngP As Short
		Dim lngIC As Short
		Dim lngIR As Short

		' Stops before anything in frmMitu is touched if a row has a quantity but no name, or a
		' name but a blank part number. The offending row is focused.
		For i = 1 To Me.flexBuzai.Rows.Count - 1
			For j = 3 To 8
				lngP = 0
				If (Me.flexBuzai.Item(i, 4) = "") And (CIntSafty(Me.flexBuzai.Item(i, 6)) <> 0) Then
					MsgBox("品名は必ず入力して下さい。" & vbCrLf & " " & CStr(i) & "行目のデータを確認！！", MsgBoxStyle.Exclamation, My.Application.Info.Title)
					Me.flexBuzai.Row = i
					Me.flexBuzai.Focus()
					On Error GoTo 0
					Exit Sub
				End If
				If (Trim(Me.flexBuzai.Item(i, 3)) = "") And (Trim(Me.flexBuzai.Item(i, 4)) <> "") Then
					MsgBox("品番は必ず入力して下さい。" & vbCrLf & " " & CStr(i) & "行目のデータを確認！！", MsgBoxStyle.Exclamation, My.Application.Info.Title)
					Me.flexBuzai.Row = i
					Me.flexBuzai.Focus()
					On Error GoTo 0
					Exit Sub
				End If
			Next j
		Next i

		Dim strBF As String = ""
		' Compares every pair of trimmed, non-blank part numbers and reports only the first clash,
		' e.g. rows 2 and 5 both "ABC".
		For i = 1 To Me.flexBuzai.Rows.Count - 1
			strBF = Trim(Me.flexBuzai.Item(i, 3))
			If strBF <> "" Then
				For j = i + 1 To Me.flexBuzai.Rows.Count - 1
					If Trim(Me.flexBuzai.Item(j, 3)) = strBF Then
						MsgBox("同一品番があります。" & vbCrLf & " " & CStr(i) & "行目のデータと " & CStr(j) & "行目のデータを確認！！" & vbCrLf & " ※同一品番の場合、下の行のデータで上書きされてしまいます。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
						Me.flexBuzai.Row = i
						Me.flexBuzai.Focus()
						On Error GoTo 0
						Exit Sub
					End If
				Next j
			End If
		Next i

		' lngS..lngE is the frmMitu row range to be replaced. The block number is used only when
		' no header row is found in the local flexMitu.
		lngS = CIntSafty(Me.txtPos_0.Text)
		lngE = CIntSafty(Me.txtPos_1.Text)
		Dim strBlockNo As String = My.Forms.frmMitu.GetMituBlockNoFromRows(lngS, lngE)

		'行数の設定 (前準備)
		lngP = Me.flexMitu.Rows.Count - 1
		' lngP starts at the local detail row count (10) and adds one for each part row with any
		' non-empty cell in columns 3–8 and a name; three such parts give 13. This selection rule
		' must match the one in the writing loop below.
		For lngR = 1 To Me.flexBuzai.Rows.Count - 1
			For lngC = 3 To 8
				lngIC = 0
				If Me.flexBuzai.Item(lngR, lngC) <> "" Then
					lngIC = 1
					Exit For
				End If
			Next lngC
			'思案 020219
			If (lngIC = 1) And (Me.flexBuzai.Item(lngR, 4) = "") Then lngIC = 0
			If lngIC = 1 Then
				lngP = lngP + 1
			End If
		Next lngR

		'選択範囲クリア
		On Error Resume Next
		' Rows are removed from the bottom up so the lower indices stay valid. Errors are ignored.
		' If RemoveItem raises 30015 while the grid has two rows, the count is cut back to the
		' title row only.
		For lngR = lngE To lngS Step -1
			Call My.Forms.frmMitu.flexMitu.RemoveItem(lngR)
			If Err.Number = 30015 Then
				If My.Forms.frmMitu.flexMitu.Rows.Count = 2 Then
					My.Forms.frmMitu.flexMitu.Rows.Count = 1
				End If
			End If
		Next lngR
		On Error GoTo 0

		'行数の設定
		For lngR = 0 To lngP - 1
			' Inserting lngP blank rows at lngS makes the new block start where the old one did.
			My.Forms.frmMitu.flexMitu.Rows.Insert(lngS)
		Next lngR

		'明細挿入
		lngIR = lngS
		' Copies all ten local detail rows (columns 0–20) into the inserted rows. lngIR then
		' stands at lngS + 10, where the parts begin.
		For lngR = 1 To Me.flexMitu.Rows.Count - 1
			For lngC = 0 To 20
				My.Forms.frmMitu.flexMitu.SetData(lngIR, lngC, Me.flexMitu.Item(lngR, lngC))
			Next lngC
			lngIR = lngIR + 1
		Next lngR

		'備品
		Dim lngNo As Short
		lngNo = 0
		' Uses the same selection rule as the counting pass, so exactly the remaining inserted
		' rows get filled.
		For lngR = 1 To Me.flexBuzai.Rows.Count - 1
			For lngC = 3 To 8
				lngIC = 0
				If Me.flexBuzai.Item(lngR, lngC) <> "" Then
					lngIC = 1
					Exit For
				End If
			Next lngC
			'思案 020219
			If (lngIC = 1) And (Me.flexBuzai.Item(lngR, 4) = "") Then lngIC = 0
			If lngIC = 1 Then
				'ブロック コメント
				Call ApplyMituBlockHeaderToRow(lngIR, strBlockNo)

				' Only columns 3–8 and 17–20 come from flexBuzai; columns 0–2, 10, 11 and 19 were
				' just set from the block header, and 19 is overwritten here.
				For lngC = 3 To 8
					My.Forms.frmMitu.flexMitu.SetData(lngIR, lngC, Me.flexBuzai.Item(lngR, lngC))
				Next lngC

				For lngC = 17 To 20
					My.Forms.frmMitu.flexMitu.SetData(lngIR, lngC, Me.flexBuzai.Item(lngR, lngC))
				Next lngC
				' Column 15 gets each part's 1-based order among the written parts.
				My.Forms.frmMitu.flexMitu.SetData(lngIR, 15, lngNo + 1)

				' lngP is reused as a flag here; the row count is no longer needed. Column 16
				' becomes 101 when the master flag in column 18 is 1, and 102 otherwise.
				lngP = CIntSafty(Me.flexBuzai.Item(lngR, 18))
				If lngP = 1 Then
					My.Forms.frmMitu.flexMitu.SetData(lngIR, 16, 101)
				Else
					My.Forms.frmMitu.flexMitu.SetData(lngIR, 16, 102)
				End If

				lngIR = lngIR + 1
				lngNo = lngNo + 1
			End If
		Next lngR
		' Runs frmMitu.RemoveMituEmptyFlexRows over the rebuilt grid before this form closes.
		Call My.Forms.frmMitu.RemoveMituEmptyFlexRows()

		Me.Close()

	End Sub

	''' <summary>
	''' Finds the first local detail row whose column 0 or 3 is non-blank and copies its columns
	''' 0–2, 10, 11 and 19 onto the target frmMitu row. If there is no such row, only the block
	''' number goes into column 0. If both are missing, nothing is written.
	''' </summary>
	Private Sub ApplyMituBlockHeaderToRow(ByVal intTargetRow As Short, ByVal strBlockNo As String)
		Dim intHdrRow As Short = 0
		Dim intC As Short
		Dim intR As Short
		For intR = 1 To Me.flexMitu.Rows.Count - 1
			If Trim(CStrSafty(Me.flexMitu.Item(intR, 0))) <> "" Or Trim(CStrSafty(Me.flexMitu.Item(intR, 3))) <> "" Then
				intHdrRow = intR
				Exit For
			End If
		Next intR
		If intHdrRow > 0 Then
			For intC = 0 To 2
				My.Forms.frmMitu.flexMitu.SetData(intTargetRow, intC, Me.flexMitu.Item(intHdrRow, intC))
			Next intC
			For intC = 10 To 11
				My.Forms.frmMitu.flexMitu.SetData(intTargetRow, intC, Me.flexMitu.Item(intHdrRow, intC))
			Next intC
			My.Forms.frmMitu.flexMitu.SetData(intTargetRow, 19, Me.flexMitu.Item(intHdrRow, 19))
		ElseIf strBlockNo <> "" Then
			My.Forms.frmMitu.flexMitu.SetData(intTargetRow, 0, strBlockNo)
		End If
	End Sub

	''' <summary>
	''' Nothing gives "". Any other value is converted and trimmed.
	''' </summary>
	Private Function CStrSafty(ByVal v As Object) As String
		If v Is Nothing Then Return ""
		Return Trim(CStr(v))
	End Function

	Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
		Me.Close()
	End Sub

	''' <summary>
	''' The shared handler maps the sender's name to 2 (delete row), 4 (move up) or 5 (move down).
	''' Any other name leaves 0, and nothing happens.
	''' </summary>
	Private Sub cmdSyori_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSyori_2.Click, cmdSyori_4.Click, cmdSyori_5.Click

		Dim intIndex As Short = 0

		With eventSender
			Select Case eventSender.name
				Case "cmdSyori_2"
					intIndex = 2
				Case "cmdSyori_4"
					intIndex = 4
				Case "cmdSyori_5"
					intIndex = 5
			End Select
		End With

		Select Case intIndex
			Case 2
				'行削除
				Me.flexBuzai.RemoveItem(Me.flexBuzai.Row)
			Case 4
				'一行上に移動呼出

				'最下行でない場合
				If Me.flexBuzai.Row = Me.flexBuzai.Rows.Count - 1 Then
					Beep()
					Exit Sub
				End If

				'先頭行(見出行を移動できない)
				If Me.flexBuzai.Row = 1 Then
					Beep()
					Exit Sub
				End If

				Me.flexBuzai.Rows.Move(Me.flexBuzai.Row, Me.flexBuzai.Row - 1)
			Case 5
				'一行下に移動呼出

				'最下行でない場合
				If Me.flexBuzai.Row = Me.flexBuzai.Rows.Count - 1 Then
					Beep()
					Exit Sub
				End If

				'最下行の次の行でない場合
				If Me.flexBuzai.Row = Me.flexBuzai.Rows.Count - 2 Then
					Beep()
					Exit Sub
				End If

				'一行下へ移動
				Me.flexBuzai.Rows.Move(Me.flexBuzai.Row, Me.flexBuzai.Row + 1)
		End Select

	End Sub

	''' <summary>
	''' After a part number edit, text containing tabs (e.g. "ABC&lt;tab&gt;名前&lt;tab&gt;1200") is
	''' split into number, name and price, shown as "1,200". Then, when ChkMstHin returns 1, price
	''' and name come from the master and column 18 is set to 1. A zero quantity takes row 1's
	''' quantity from the local flexMitu, and the amount is price × quantity, e.g. 1200 × 3 →
	''' "3,600".
	''' </summary>
	Private Sub flexBuzai_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexBuzai.AfterEdit

		Dim strTmp As String = "" '作業エリア
		Dim lngTmpPr As Integer
		Dim strArr(-1) As String
		Dim lngUP As Short
		Dim lngAM As Integer
		Dim strHinSpell As String = ""
		Dim strHinKanji As String = ""

		Select Case e.Col
			Case 3

				If Me.flexBuzai.Item(e.Row, 3) <> "" Then
					Me.flexBuzai.SetData(e.Row, 3, UCase(Me.flexBuzai.Item(e.Row, 3)))

					strTmp = Me.flexBuzai.Item(e.Row, 3)

					lngUP = SplitStringByDelimiter(strTmp, strArr, vbTab)
					If lngUP > 1 Then

						strHinSpell = strArr(0)
						strHinKanji = strArr(1)
						If lngUP > 2 Then lngTmpPr = CLngSafty(strArr(2))

						Me.flexBuzai.SetData(e.Row, 3, strHinSpell)
						' Recording the split number here keeps the pasted name and price from
						' being cleared by the unchanged-number check below.
						Me.mstrPreHinban = Trim(strHinSpell)
						Me.flexBuzai.SetData(e.Row, 4, strHinKanji)
						Me.flexBuzai.SetData(e.Row, 7, Format(lngTmpPr, "###,##0"))

					End If

					'品番があれば単価を参照
					strHinKanji = ""
					strTmp = Trim(Me.flexBuzai.Item(e.Row, 3))
					If ChkMstHin(strTmp, strHinKanji, lngTmpPr) = 1 Then
						Me.flexBuzai.SetData(e.Row, 7, lngTmpPr)
						Me.flexBuzai.SetData(e.Row, 4, strHinKanji)
						'単価マスター存在フラグ
						Me.flexBuzai.SetData(e.Row, 18, 1)

						lngAM = CLngSafty(Me.flexBuzai.Item(e.Row, 6))
						'数量未設定の場合、見出行の数量を転記
						If lngAM = 0 Then
							Me.flexBuzai.SetData(e.Row, 6, Me.flexMitu.Item(1, 6))
						End If
						lngUP = CLngSafty(Me.flexBuzai.Item(e.Row, 6))
						lngTmpPr = CLngSafty(Me.flexBuzai.Item(e.Row, 7))
						lngAM = lngTmpPr * lngUP
						Me.flexBuzai.SetData(e.Row, 8, Format(lngAM, "###,##0"))

						Me.flexBuzai.Col = 3

					Else
						'単価マスター存在フラグ
						Me.flexBuzai.SetData(e.Row, 18, 0)

					End If
				Else
					'単価マスター存在フラグ
					Me.flexBuzai.SetData(e.Row, 18, 0)
				End If

				' 備考 is refreshed from the part number on every column 3 edit, whether or not the
				' master matched.
				Me.flexBuzai.Item(e.Row, 9) = getOEM_Kbn(Me.flexBuzai.Item(e.Row, 3))

				' With no master entry, name, price and amount are cleared only if the number
				' differs from the one captured before the edit. The cursor goes to the name
				' column when there is no master entry, and to quantity when there is one; Row is
				' set to e.Row - 1.
				Dim intFlg As Integer = CIntSafty(Me.flexBuzai.Item(e.Row, 18))
				'単価プログラム参照なしの場合
				Select Case intFlg
					Case 0
						strTmp = Trim(Me.flexBuzai.Item(e.Row, 3))
						If strTmp <> Me.mstrPreHinban Then
							Me.flexBuzai.Item(e.Row, 7) = 0
							Me.flexBuzai.Item(e.Row, 4) = ""
							Me.flexBuzai.Item(e.Row, 8) = 0
						End If
						Me.flexBuzai.Col = 4
						Me.flexBuzai.Row = e.Row - 1
					Case 1
						Me.flexBuzai.Col = 6
						Me.flexBuzai.Row = e.Row - 1
				End Select
			Case 4
				Me.flexBuzai.ImeMode = System.Windows.Forms.ImeMode.Off
			' Recomputes the amount from quantity and price, e.g. 2 × 500 → "1,000". A zero result
			' is shown as blank rather than 0.
			Case 6, 7
				lngUP = CLngSafty(Me.flexBuzai.Item(e.Row, 6))
				lngTmpPr = CLngSafty(Me.flexBuzai.Item(e.Row, 7))
				lngAM = lngTmpPr * lngUP
				If lngAM <> 0 Then
					Me.flexBuzai.SetData(e.Row, 8, Format(lngAM, "###,##0"))
				Else
					Me.flexBuzai.SetData(e.Row, 8, "")
				End If

		End Select

	End Sub

	''' <summary>
	''' The title row is never editable. Part number and quantity always are. Name and price are
	''' editable only while the master flag in column 18 isn't 1, since the master supplies them.
	''' Every other column, including the amount, is locked.
	''' </summary>
	Private Sub flexBuzai_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexBuzai.BeforeEdit

		Dim i As Integer

		Select Case e.Row
			Case 0
				e.Cancel = True
				Exit Sub
		End Select
		Me.flexBuzai.ComboList = ""
		Me.flexBuzai.ImeMode = System.Windows.Forms.ImeMode.Off

		Select Case e.Col
			Case 3
				' Captured so AfterEdit can tell whether the number changed.
				Me.mstrPreHinban = Trim(Me.flexBuzai.Item(e.Row, e.Col))

				e.Cancel = False

			Case 4
				'単価マスター存在参照なしの場合入力可能
				i = CIntSafty(Me.flexBuzai.Item(e.Row, 18))
				If i = 1 Then
					e.Cancel = True
				Else
					Me.flexBuzai.ImeMode = System.Windows.Forms.ImeMode.On
					e.Cancel = False
				End If
			Case 7
				'単価マスター存在参照なしの場合入力可能
				i = CIntSafty(Me.flexBuzai.Item(e.Row, 18))
				If i = 1 Then
					e.Cancel = True
				Else
					e.Cancel = False
				End If
			Case 6
				e.Cancel = False
			Case Else
				e.Cancel = True
		End Select

	End Sub

	Private Sub flexBuzai_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexBuzai.Click

	End Sub

	Private Sub flexBuzai_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexBuzai.ComboCloseUp
		Select Case e.Col
			Case 3
				Me.flexBuzai.Col = 6
		End Select
	End Sub

	Private Sub flexBuzai_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexBuzai.DoubleClick

	End Sub

	''' <summary>
	''' Choosing 無 stores the quantity in column 17 (unless one is already saved), zeroes quantity
	''' and amount, and sets flag 20. Clearing it restores the quantity from column 17. If that is
	''' 0, row 1's saved value is used; if that is still 0, the quantity becomes 1.
	''' </summary>
	Private Sub flexMitu_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexMitu.AfterEdit

		Select Case e.Col
			Case 5 '印字
				If Me.flexMitu.Item(e.Row, 5) = "無" Then
					'数量、単価、金額の保存写しへ保存
					If CIntSafty(Me.flexMitu.Item(e.Row, 17)) = 0 Then
						Me.flexMitu.SetData(e.Row, 17, Me.flexMitu.Item(e.Row, 6))
					End If
					Me.flexMitu.SetData(e.Row, 6, 0)
					Me.flexMitu.SetData(e.Row, 8, Format(0, "##,###,##0"))
					Me.flexMitu.Item(e.Row, 20) = 1
				Else
					'数量、単価、金額の復元
					Me.flexMitu.SetData(e.Row, 6, Me.flexMitu.Item(e.Row, 17))
					If CIntSafty(Me.flexMitu.Item(e.Row, 6)) = 0 Then
						Me.flexMitu.SetData(e.Row, 6, Me.flexMitu.Item(1, 17))
					End If
					Me.flexMitu.Item(e.Row, 20) = 0
					If CIntSafty(Me.flexMitu.Item(e.Row, 6)) = 0 Then
						Me.flexMitu.Item(e.Row, 6) = 1
					End If
				End If
		End Select

	End Sub

	''' <summary>
	''' Only column 5 can be edited, and only when mblnDuctBlock is False, column 14 is 0 and column
	''' 16 is at least 1. It then offers a blank or 無.
	''' </summary>
	Private Sub flexMitu_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexMitu.BeforeEdit
		Select Case e.Row
			Case 0
				e.Cancel = True
		End Select
		Me.flexMitu.ComboList = ""

		Select Case e.Col
			Case 5
				e.Cancel = True

				'系統とブロックでないときのみ可能
				If mblnDuctBlock Then
					e.Cancel = True
					Exit Sub
				End If

				'明細空行・備品行の場合
				If CDbl(Me.flexMitu.Item(e.Row, 14)) = 0 Then
					'見出行の場合
					If CDbl(Me.flexMitu.Item(e.Row, 16)) >= 1 Then
						Me.flexMitu.ComboList = "　|無"
						e.Cancel = False
					End If
				End If

			Case Else
				e.Cancel = True
		End Select
	End Sub

	Private Sub flexMitu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexMitu.Click

	End Sub

	''' <summary>
	''' After a choice, the cursor moves down one row; on the last row it moves one column right
	''' instead.
	''' </summary>
	Private Sub flexMitu_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexMitu.ComboCloseUp
		If e.Row < (Me.flexMitu.Rows.Count - 1) Then
			Me.flexMitu.Row = e.Row + 1
		Else
			Me.flexMitu.Col = e.Col + 1
		End If
	End Sub

	Private Sub flexMitu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexMitu.DoubleClick

	End Sub

	''' <summary>
	''' Runs once after Load, because the Tag is cleared at once. The first pass colours column 5
	''' green on rows that pass the same test as flexMitu_BeforeEdit, and colours every cell yellow
	''' on rows where column 14 is 1. The second pass shows 無 on those eligible rows whose quantity
	''' is 0 or whose flag 20 is 1.
	''' </summary>
	Private Sub frmEdit_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		If Me.Tag = "Initialize" Then
			Dim i As Short
			Dim j As Short
			Dim intV As Short
			Dim intU As Short

			Me.Tag = "" '再初期化を防止

			With Me.flexMitu
				'空白行の表示
				For i = 1 To .Rows.Count - 1
					intU = CIntSafty(Me.flexMitu.Item(i, 14))
					If intU = 0 Then

						If mblnDuctBlock = False Then
							intV = CIntSafty(Me.flexMitu.Item(i, 16))
							If intV >= 1 Then
								For j = 5 To 5
									.Row = i
									.Col = j
									Dim st As CellStyle
									st = .Styles.Add("Green")
									Dim rg As CellRange
									'色のセットアップ
									st.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
									rg = .GetCellRange(i, j, i, j)
									rg.Style = st
								Next j
							End If
						End If
					End If

					If CIntSafty(Me.flexMitu.Item(i, 14)) = 1 Then
						For j = 0 To .Cols.Count - 1
							.Row = i
							.Col = j
							Dim st As CellStyle
							st = .Styles.Add("Yellow")
							Dim rg As CellRange
							'色のセットアップ
							st.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
							rg = .GetCellRange(i, j, i, j)
							rg.Style = st
						Next j
					End If
				Next i

				For i = 1 To .Rows.Count - 1
					If CIntSafty(Me.flexMitu.Item(i, 14)) = 0 Then
						intV = CIntSafty(Me.flexMitu.Item(i, 16))
						If intV >= 1 Then
							intU = CIntSafty(Me.flexMitu.Item(i, 6))
							If intU = 0 Then
								Me.flexMitu.SetData(i, 5, "無")
							End If

							intU = CIntSafty(Me.flexMitu.Item(i, 20))
							If intU = 1 Then
								Me.flexMitu.SetData(i, 5, "無")
							End If
						End If
					End If
					'明細の数量、単価、金額の保存(計算誤差防止)
					Me.flexMitu.SetData(i, 17, .Item(i, 17))
				Next i
			End With

		End If
	End Sub

	''' <summary>
	''' Resets the block flag, builds the grids, then sets the Tag that Activated looks for, so its
	''' marking pass runs on the first activation only.
	''' </summary>
	Public Sub frmEdit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		mblnDuctBlock = False
		InitilizeControls()

		Me.Tag = "Initialize"

	End Sub

End Class
