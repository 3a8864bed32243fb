' Lets the user maintain the symbol-label grids: moving the selected row of flexMojiMode up or
' down, and assigning one-letter symbols to the rows of flexKikiList. Symbol assignment walks the
' grid top to bottom. Each unlabelled eligible row takes the next letter and passes it to later
' rows whose hood size and hood style match, subject to airflow, notch and colour conditions. The
' edit handlers run in grid order: BeforeEdit limits editing to the check column 7 and the symbol
' column 8, ValidateEdit checks and copies a typed symbol, and AfterEdit copies a check-box change
' to related rows. All data is read and written by fixed column index, so any change to the grid's
' column layout affects every method here.
Partial Friend Class frmSymbolLabelDuct
    Inherits System.Windows.Forms.Form

	'行の上下移動ボタン
	Private Sub cmdUpDown_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpDown_1.Click, cmdUpDown_0.Click
		
		Dim KIndex As Short
		
		' Both buttons share this handler, and the control name picks the direction: KIndex 0
		' moves the row up and 1 moves it down.
		Select Case Sender.name 
			Case "cmdUpDown_0"
				KIndex = 0
			Case "cmdUpDown_1"
				KIndex = 1
		End Select
		
		Select Case KIndex
            'シフトアップ処理
			Case 0
                '１の行の時
                If flexMojiMode.Row = 1 Then
					' Row 1 is treated as the topmost movable row, so an upward move there only
					' beeps and returns focus without moving anything.
					Beep()
                    flexMojiMode.Focus()
					Exit Sub
				Else
                    flexMojiMode.Rows.Move(flexMojiMode.Row, flexMojiMode.Row - 1)
				End If
            'シフトダウン処理
			Case 1
                '行目が最終行の時
                If flexMojiMode.Row = flexMojiMode.Rows.Count - 1 Then
					' The last row is at index Rows.Count - 1, so a downward move there is refused
					' the same way.
					Beep()
                    flexMojiMode.Focus()
					Exit Sub
				Else
                    flexMojiMode.Rows.Move(flexMojiMode.Row, flexMojiMode.Row + 1)
				End If
		End Select
        ' Focus goes back to the grid after a move so that keyboard navigation continues from
        ' there.
        flexMojiMode.Focus()
		
	End Sub
	
	'記号再設定ボタン
	Private Sub cmdKigou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKigou.Click
		Dim strKigou As String
        Dim strMoji As String
        Dim intJ As Short
        Dim intsDanWidth As Short
        Dim intKCount As Short
        Dim intNotch As Short
        Dim intK2 As Short
        Dim sngAirVol As Single
        Dim strDanAttribute As String
        Dim intHoodStyle As Short
        Dim strHoodSize As String
        ' 同じフードサイズでも個別設定があれば個別の記号に設定する。
        Dim strHoodCLR As String
        strHoodCLR = ""

        ' Holds 52 symbols; intsDanWidth is the 1-based position of the next one to hand out.
        strKigou = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"

        intNotch = 0
        intK2 = 0
        sngAirVol = 0
        strDanAttribute = ""
		
		'記号一括変更の場合は、
        If mintNotchKigouSw = 1 Then
        Else
            ' The confirmation is skipped when mintNotchKigouSw is 1. Answering No leaves every
            ' existing symbol unchanged.
            If MsgBox("記号を再度設定しなおします。" & Chr(13) & Chr(10) & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "シンボルラベル作成") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        '記号をクリアする
        For intKCount = 1 To flexKikiList.Rows.Count - 1
            ' Every symbol is cleared first, so a blank column 8 afterwards means the row has not
            ' yet been claimed by an earlier group.
            flexKikiList.SetData(intKCount, 8, "")
        Next intKCount

        intsDanWidth = 1
        For intKCount = 1 To flexKikiList.Rows.Count - 1
            ' Only rows whose column 23 code is in this list receive a symbol; this is the same
            ' list that BeforeEdit uses to allow symbol editing.
            Select Case flexKikiList.Item(intKCount, 23)
                Case "D", "V", "J", "E", "F", "A", "G", "H", "B", "C", "K", "T", "X", "Y", "v", "h", "M", "t", "a", "c"
                    ' A row already labelled by an earlier row's group is skipped, so only the
                    ' first row of each new group takes a new letter.
                    If Trim(flexKikiList.Item(intKCount, 8)) = "" Then

                        ' For example, the first eligible row gets position 1, "A", and the next
                        ' unlabelled eligible row gets "B".
                        strMoji = AnsiMidB(strKigou, intsDanWidth, 1)

                        strHoodSize = flexKikiList.Item(intKCount, 25)

                        flexKikiList.Item(intKCount, 8) = strMoji
                        intHoodStyle = CShort(flexKikiList.Item(intKCount, 18))
                        sngAirVol = CSngSafty(flexKikiList.Item(intKCount, 36))

                        strDanAttribute = CStr(flexKikiList.Item(intKCount, 23))

                        intNotch = CShort(flexKikiList.Item(intKCount, 34))
                        strHoodCLR = Trim(flexKikiList.Item(intKCount, 37))

                        ' Only rows below the current one are scanned, and a matching row receives
                        ' the current letter.
                        For intJ = intKCount + 1 To flexKikiList.Rows.Count - 1
                            If flexKikiList.Item(intJ, 25) = strHoodSize Then
                                If flexKikiList.Item(intJ, 18) = intHoodStyle Then
                                    ' Reset for each candidate row; it becomes 1 only when the
                                    ' notch and colour conditions below hold.
                                    intK2 = 0

                                    '断面・丸形長方形考慮風量
                                    If strDanAttribute = "E" Or strDanAttribute = "F" Then
                                        ' For codes E and F with a hood style above 340, the
                                        ' airflow must also match. A row that fails is left for a
                                        ' later pass through the outer loop.
                                        If intHoodStyle > 340 Then
                                            If CSngSafty(flexKikiList.Item(intJ, 36)) = sngAirVol Then
                                            Else
                                                Continue For
                                            End If
                                        End If
                                    End If

                                    ' For codes G and H with styles 32, 330-339, 34 or 3401, rows
                                    ' are grouped only when their airflows are equal.
                                    If flexKikiList.Item(intKCount, 23) = "G" Or flexKikiList.Item(intKCount, 23) = "H" Then
                                        Select Case intHoodStyle
                                            Case 32, 330 To 339, 34, 3401
                                                If CSngSafty(flexKikiList.Item(intJ, 36)) = sngAirVol Then
                                                Else
                                                    Continue For
                                                End If
                                        End Select
                                    End If

                                    ' For codes A and a, the same airflow rule applies to styles
                                    ' 42, 430-439, 44 and 4401.
                                    If flexKikiList.Item(intKCount, 23) = "A" Or flexKikiList.Item(intKCount, 23) = "a" Then
                                        Select Case intHoodStyle
                                            Case 42, 430 To 439, 44, 4401
                                                If CSngSafty(flexKikiList.Item(intJ, 36)) = sngAirVol Then
                                                Else
                                                    Continue For
                                                End If
                                        End Select
                                    End If

                                    ' The global flags decide whether column 34 and the trimmed
                                    ' column 37 must also equal the first row's values.
                                    If gintLegend_Notch_D = 1 Then
                                        If CIntSafty(flexKikiList.Item(intJ, 34)) = intNotch Then
                                            '　フードカラーを考慮する場合
                                            If gintLegend_HoodCLR_D = 1 Then
                                                If Trim(flexKikiList.Item(intJ, 37)) = strHoodCLR Then
                                                    intK2 = 1
                                                End If
                                            Else
                                                intK2 = 1
                                            End If
                                        End If

                                    Else
                                        '　フードカラーを考慮する場合
                                        If gintLegend_HoodCLR_D = 1 Then
                                            If Trim(flexKikiList.Item(intJ, 37)) = strHoodCLR Then
                                                intK2 = 1
                                            End If

                                        Else
                                            intK2 = 1

                                        End If
                                    End If

                                    If intK2 = 1 Then
                                        flexKikiList.Item(intJ, 8) = strMoji
                                    End If


                                End If
                            End If
                        Next intJ

                        ' After the 52nd letter the method returns, and any rows that remain
                        ' unassigned keep a blank symbol.
                        intsDanWidth = intsDanWidth + 1
                        If intsDanWidth > 52 Then
                            Exit Sub
                        End If
                    End If
            End Select
        Next intKCount

		
	End Sub
	
	'チェックボックスの変更あり
	Private Sub flexKikiList_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexKikiList.AfterEdit
		
		Dim intKCount As Short
		Dim strNotch As String
		Dim intHoodStyle As Short
		Dim newValue As Boolean
		Dim strDanAttribute As String
		Dim sngAirVol As Single

        strDanAttribute = ""
        sngAirVol = 0
		
		Select Case e.Col 
			
			' A check-box change is copied to every other row with the same column 11 value and
			' hood style.
			Case 7    'チェックボックス変更時
				
				'変更された行のデータ取得（ノッチ、仕様、風量）
				strNotch = CStr(flexKikiList.Item(e.Row, 11))
				intHoodStyle = CShort(flexKikiList.Item(e.Row, 18))
                strDanAttribute = CStr(flexKikiList.Item(e.Row, 23))
                sngAirVol = CSngSafty(flexKikiList.Item(e.Row, 36))
				
				'同一データ判断
				If flexKikiList.Item(e.Row, 7) = True Then 
					newValue = True
				Else 
					newValue = False
				End If
				
				'他のチェックボックスのon/offも変更する（同一仕様の場合）
				For intKCount = 1 To flexKikiList.Rows.Count - 1
					
					'変更している行の場合は、処理を通さない
					If intKCount = e.Row Then
						' The edited row already holds the new value, so it is skipped.
						Continue For
					End If
					
					'ノッチとフードタイプが同一の場合
					If flexKikiList.Item(intKCount, 11) = strNotch Then
						If flexKikiList.Item(intKCount, 18) = intHoodStyle Then
							'断面・丸形長方形考慮風量
							If strDanAttribute = "E" Or strDanAttribute = "F" Then
                                ' This uses the same airflow rules as symbol assignment, but keyed
                                ' on the edited row's code and without the notch or colour
                                ' conditions.
                                If intHoodStyle > 340 Then
                                    If CSngSafty(flexKikiList.Item(intKCount, 36)) = sngAirVol Then
                                    Else
                                        Continue For
                                    End If
                                End If
                            End If


							If strDanAttribute = "A" Or strDanAttribute = "a" Or strDanAttribute = "G" Or strDanAttribute = "H" Then
                                Select Case intHoodStyle
                                    ' The style list here joins the G/H and A/a lists from symbol
                                    ' assignment and also includes styles 33 and 43.
                                    Case 32, 34, 33, 330 To 339, 42, 44, 43, 430 To 439, 3401, 4401
                                        If CSngSafty(flexKikiList.Item(intKCount, 36)) = sngAirVol Then
                                        Else
                                            Continue For
                                        End If
                                End Select
                            End If
							
							' Only rows that pass every filter receive the edited row's checked
							' state.
							flexKikiList.Item(intKCount, 7) = newValue
							
						End If
					End If
				Next 
				
			' Symbol changes are handled in ValidateEdit, so nothing is done here.
			Case 8    '記号の変更時
				
				
		End Select
		
		
	End Sub
	
	Private Sub flexKikiList_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexKikiList.BeforeEdit
		
		' Turns the input method off so that the typed symbol is entered as plain half-width
		' characters.
		flexKikiList.ImeMode = System.Windows.Forms.ImeMode.Off
		
		'編集可能かどうか（編集可能としたいセル）
		Select Case e.Col
			
			Case 7    'チェック
				
				' The check column can always be edited.
				e.Cancel = False
				
			Case 8    '記号
				
				' The symbol can be edited only on rows whose column 23 code is eligible for an
				' automatic symbol.
				Select Case flexKikiList.Item(e.Row, 23)
					Case "D", "V", "J", "E", "F", "A", "G", "H", "B", "C", "K", "T", "X", "Y", "v", "h", "M", "t", "a", "c"
						e.Cancel = False
					Case Else
						e.Cancel = True
				End Select
				
			Case Else
				' Every other column is read-only.
				e.Cancel = True
				
		End Select
		
	End Sub
	
	Private Sub flexKikiList_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles flexKikiList.ValidateEdit
		
		Dim intCount As Short
		Dim strCheck As String
		Dim strNotch As String
		Dim intHoodStyle As Short
		
		'変更したセルの調整（記号の場合）
		Select Case e.Col
			
			Case 8    '記号の変更時
				'入力文字数は、英数２文字まで
				strCheck = flexKikiList.Editor.Text
				' The limit is counted by AnsiLenB, so the editor text may be at most 2 by that
				' measure. Longer input shows a message and sets e.Cancel.
				If AnsiLenB(strCheck) > 2 Then
					Call MsgBox("記号は半角英数2文字以内にして下さい。", MsgBoxStyle.OkOnly, "記号設定")
					e.Cancel = True
					Exit Sub
				End If
				
				'変更している行のノッチとフードスタイルを取得
				strNotch = CStr(flexKikiList.Item(e.Row, 11))
				intHoodStyle = CShort(flexKikiList.Item(e.Row, 18))
				
				' The new symbol is copied to every other row with the same column 11 value and
				' hood style, with no airflow or column 23 condition.
				For intCount = 1 To flexKikiList.Rows.Count - 1
					
					'変更している行の場合は、処理を通さない
					If intCount = e.Row Then Continue For
					
					'ノッチとフードタイプが同一の場合
					If flexKikiList.Item(intCount, 11) = strNotch Then
						' The comparison uses the column 11 value, not column 34 as symbol
						' assignment does, so the resulting groups can differ from the automatic
						' ones.
						If flexKikiList.Item(intCount, 18) = intHoodStyle Then
							'同一データの記号も同様に変更
							flexKikiList.Item(intCount, 8) = strCheck
						End If
					End If
				Next 
				
			Case Else
				
		End Select
		
	End Sub
	
	Private Sub flexKikiList_ChangeEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexKikiList.ChangeEdit
		
		
	End Sub
End Class
