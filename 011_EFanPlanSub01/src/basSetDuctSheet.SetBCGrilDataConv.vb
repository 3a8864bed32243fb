' Two routines that work on the main form's grids. SetBC takes one triple of start ID, end ID and
' text in flexRA1 and gives each branch reported by GetBungiCnt its own three-column group. It
' then traces each group with repeated GetAite calls, adding one grid row per step until the
' group's row-0 flag reads "E". chkGrilDataConv walks flexBuzai for grille kinds. When a grille's
' connection has Dpos 0, it writes a Dpos from GetGrille_Dpos into tblConnD through gcmd and
' reduces the Dpos and DposZ of one related buzai in tblBuzaiD.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Partial Module basSetDuctSheet

	''' <summary>
	''' intSw 0 splits the triple at intRow and intCol and traces every added group. intSw 1 skips
	''' the split and traces only the group at intCol, once. intRow is ByVal, so rows appended here
	''' move only the local copy.
	''' </summary>
	Private Sub SetBC(ByVal intRow As Short, ByVal intCol As Short, ByVal intSw As Short)
		'
		'   <機能>分岐セット
		'
		Dim intCAGDuct As Short
		Dim i As Short
		Dim j As Short
		Dim col As Short
		Dim col_1 As Short
		Dim col_2 As Short
		Dim col_3 As Short
		Dim arDPos(10) As Short
		Dim intCnt As Short
		Dim intCAGSID As Short
		Dim intCAGEID As Short
		Dim strSec As String
		Dim str1 As String
		Dim bAnki As Short
		Dim strKaisou As String
		Dim intAite1 As Short
		Dim intAite2 As Short
		Dim intAite3 As Short
		Dim strJyohogen As String

		bAnki = 0
		col_1 = 0
		col_2 = 0
		col_3 = 0
		intCAGSID = 0
		intCAGEID = 0
		strKaisou = ""
		strSec = ""
		intAite1 = 0
		intAite2 = 0
		strJyohogen = ""
		intCnt = 0

		col_1 = intCol
		col_2 = intCol + 1
		col_3 = intCol + 2
		intCnt = 0

		intCAGSID = frmMain.flexRA1.Item(intRow, col_1)
		intCAGEID = frmMain.flexRA1.Item(intRow, col_2)

		' arDPos is read at indexes 0 to intCnt-1 after this call.
		intCnt = GetBungiCnt(intCAGSID, arDPos)


		' Text starting with T and a single branch still yields two groups, and bAnki makes the
		' added group use arDPos(0).
		If AnsiLeftB(CStr(frmMain.flexRA1.Item(intRow, col_3)), 1) = "T" Then
			If intCnt = 1 Then
				intCnt = intCnt + 1
				bAnki = 1
			End If
		End If

		strKaisou = CStr(frmMain.flexRA1.Item(intRow, col_3))

		' With intSw 0, text two or more bytes long returns at once. Because a split appends a
		' digit, a second call on an already split row also returns here.
		If AnsiLenB(CStr(frmMain.flexRA1.Item(intRow, col_3))) >= 2 And intSw = 0 Then
			Exit Sub
		End If

		If intSw = 1 Then GoTo JiriSize_Connect


		'データの移動
		For i = 1 To intCnt - 1

			' Each extra branch i gets three new columns after the previous group. For example,
			' intCol 5 and intCnt 3 insert groups at columns 8 and 11.
			intCAGDuct = col_1 + 3 * i

			frmMain.flexRA1.Cols.Insert(intCAGDuct)
			frmMain.flexRA1.Cols.Insert(intCAGDuct)
			frmMain.flexRA1.Cols.Insert(intCAGDuct)

			' Rows above intRow are copied unchanged. On intRow the group keeps the start ID,
			' takes arDPos(i) as its end ID and gets the digit i+1 appended, so text B becomes B2
			' and B3 in the example.
			For j = 1 To intRow

				If j < intRow Then
					frmMain.flexRA1.Item(j, intCAGDuct) = frmMain.flexRA1.Item(j, col_1)
					frmMain.flexRA1.Item(j, intCAGDuct + 1) = frmMain.flexRA1.Item(j, col_2)
					frmMain.flexRA1.Item(j, intCAGDuct + 2) = frmMain.flexRA1.Item(j, col_3)
				ElseIf j = intRow Then
					frmMain.flexRA1.Item(j, intCAGDuct) = frmMain.flexRA1.Item(j, col_1)
					frmMain.flexRA1.Item(j, intCAGDuct + 1) = arDPos(i)
					frmMain.flexRA1.Item(j, intCAGDuct + 2) = frmMain.flexRA1.Item(j, col_3) & CStr(i + 1)

					If bAnki = 1 Then
						frmMain.flexRA1.Item(j, intCAGDuct) = frmMain.flexRA1.Item(j, col_1)
						frmMain.flexRA1.Item(j, intCAGDuct + 1) = arDPos(0)
						frmMain.flexRA1.Item(j, intCAGDuct + 2) = frmMain.flexRA1.Item(j, col_3) & CStr(i + 1)
						frmMain.flexRA1.Item(j, intCAGDuct + 1 - 3) = 2
					End If
				End If

			Next
		Next

		' The original group becomes branch 1, with end ID arDPos(0) and suffix 1.
		frmMain.flexRA1.Item(intRow, col_2) = arDPos(0)
		frmMain.flexRA1.Item(intRow, col_3) = frmMain.flexRA1.Item(intRow, col_3) & CStr(1)

		frmMain.flexRA1.Item(0, col_3) = intCnt

JiriSize_Connect:
		str1 = ""
		col = 0

		' A forced count of 2 makes the loop below run once, on the group at intCol, before
		' returning.
		If intSw = 1 Then
			intCnt = 2
		End If

		For col = 1 To intCnt - 1
			If intSw = 1 Then
				intCAGDuct = intCol
				col_1 = intCAGDuct
				col_2 = intCAGDuct + 1
				col_3 = intCAGDuct + 2
			Else
				' With intSw 0 the trace covers groups 1 to intCnt-1, and intRow carries over from
				' one group to the next.
				intCAGDuct = intCol + 3 * col
				col_1 = intCAGDuct
				col_2 = intCAGDuct + 1
				col_3 = intCAGDuct + 2
			End If

			' Row 0 of each group's third column is the stop flag: it is cleared here and set to
			' "E" by any case that ends the trace.
			frmMain.flexRA1.Item(0, col_3) = ""

			Do While CStr(frmMain.flexRA1.Item(0, col_3)) <> "E"

				intCAGSID = frmMain.flexRA1.Item(intRow, col_1)
				intCAGEID = frmMain.flexRA1.Item(intRow, col_2)
				strSec = frmMain.flexRA1.Item(intRow, col_3)
				' These are reset on each pass, so the checks below see only what GetAite leaves
				' in them.
				intAite1 = 0
				intAite2 = 0
				strJyohogen = ""

				GetAite(intCAGSID, intCAGEID, intAite1, intAite2, strJyohogen, 1)

				' When intAite1 is 9999 or 0, the next step depends on the first letter of the
				' current text. Any other value is appended as the next row, which becomes the
				' current row.
				If intAite1 = 9999 Or intAite1 = 0 Then
					str1 = AnsiLeftB(strSec, 1)

					If str1 = "B" Or AnsiLeftB(str1, 1) = "C" Or AnsiLeftB(str1, 1) = "c" Then
						'BCが端末の場合
						If strJyohogen = "Z" Then

							'標準計上で抜けている。
							intAite2 = 1
							frmMain.flexRA1.Item(0, col_3) = "E"
						Else
							frmMain.flexRA1.Item(0, col_3) = "E"
						End If

					ElseIf AnsiLeftB(str1, 1) = "T" Then
						'Yt100使用時
						frmMain.flexRA1.Rows.Count = frmMain.flexRA1.Rows.Count + 1
						intRow = intRow + 1
						' For T text, one row holding 9999, intAite2 and Yt is appended, and the
						' trace ends.
						frmMain.flexRA1.Item(intRow, col_1) = 9999
						frmMain.flexRA1.Item(intRow, col_2) = intAite2
						frmMain.flexRA1.Item(intRow, col_3) = CStr("Yt")
						intAite2 = 1
						frmMain.flexRA1.Item(0, col_3) = "E"

					ElseIf str1 = "P" Or str1 = "p" Or str1 = "L" Then
						'Pファンユニット接続

						intAite3 = 0

						' The first flexConn row whose column 0 or 1 equals the start ID supplies
						' the ID in its other column. Exit For stops at that match.
						For i = 1 To frmMain.flexConn.Rows.Count - 1

							If frmMain.flexConn.Item(i, 0) = intCAGSID Then
								intAite3 = frmMain.flexConn.Item(i, 1)
							End If

							If frmMain.flexConn.Item(i, 1) = intCAGSID Then
								intAite3 = frmMain.flexConn.Item(i, 0)
							End If

							If intAite3 <> 0 Then
								intAite1 = 0
								intAite2 = 0
								strJyohogen = ""

								intCAGSID = intAite3
								intCAGEID = 1

								' The partner is looked up with end ID 1. The current row's P, p
								' or L text is then renamed RT before the partner's row is
								' appended.
								GetAite(intCAGSID, intCAGEID, intAite1, intAite2, strJyohogen, 1)

								'ファンユニットのスロートの場合は、相手をスロートに置き換えてチェックする。
								If frmMain.flexRA1.Item(intRow, col_3) = "P" Or frmMain.flexRA1.Item(intRow, col_3) = "p" _
									Or frmMain.flexRA1.Item(intRow, col_3) = "L" Then
									frmMain.flexRA1.Item(intRow, col_3) = CStr("RT")
								End If

								frmMain.flexRA1.Rows.Count = frmMain.flexRA1.Rows.Count + 1
								intRow = intRow + 1
								frmMain.flexRA1.Item(intRow, col_1) = intAite1
								frmMain.flexRA1.Item(intRow, col_2) = intAite2
								frmMain.flexRA1.Item(intRow, col_3) = strJyohogen

								' Any of these texts ends the trace. Other texts leave the flag
								' clear, so the loop continues from the appended row.
								If strJyohogen = "H" Or strJyohogen = "A" Or strJyohogen = "a" Or strJyohogen = "E" _
									Or strJyohogen = "F" Or strJyohogen = "X" Or strJyohogen = "Y" Or strJyohogen = "h" _
									Or strJyohogen = "G" Or strJyohogen = "D" Then
									intAite2 = 1
									frmMain.flexRA1.Item(0, col_3) = "E"
								End If

								Exit For
							End If

						Next

						' With no matching connection row, the trace ends at this element.
						If intAite3 = 0 Then
							frmMain.flexRA1.Item(0, col_3) = "E"
						End If

					Else
						'Add 2011/11/26 フロート計上処理追加
						frmMain.flexRA1.Item(0, col_3) = "E"
					End If

				Else
					'数値が入った場合

					frmMain.flexRA1.Rows.Count = frmMain.flexRA1.Rows.Count + 1
					intRow = intRow + 1
					frmMain.flexRA1.Item(intRow, col_1) = intAite1
					frmMain.flexRA1.Item(intRow, col_2) = intAite2
					frmMain.flexRA1.Item(intRow, col_3) = strJyohogen


					' Uses the same stop set as the connection case.
					If strJyohogen = "H" Or strJyohogen = "A" Or strJyohogen = "a" Or strJyohogen = "E" _
						Or strJyohogen = "F" Or strJyohogen = "X" Or strJyohogen = "Y" Or strJyohogen = "h" _
						Or strJyohogen = "G" Or strJyohogen = "D" Then
						intAite2 = 1
						frmMain.flexRA1.Item(0, col_3) = "E"
					End If
				End If
			Loop

			If intSw = 1 Then
				Exit Sub
			End If

		Next

	End Sub

	''' <summary>
	''' Writes only to the database through gcmd. The grids keep the values read at the start, so a
	''' tblBuzaiD change is not seen by later rows of this loop.
	''' </summary>
	Public Sub chkGrilDataConv()

		Dim intBuzRow As Short
		Dim lngBuzaiID As Integer = 0
		Dim lngBuzaiID2 As Integer = 0
		Dim lngBuzaiID3 As Integer = 0
		Dim intConnRow As Short
		Dim intDp1 As Short
		Dim intDpos As Short = 0
		Dim intBuzDpos As Short
		Dim intGrilDpos As Short
		Dim intBuzDposZ As Short
		Dim intPointRow As Short
		Dim i As Short = 0
		Dim strGrille As String
		Dim strKind As String = ""
		Dim strTbl As String

		strGrille = ""
		intDp1 = 0
		intConnRow = 0
		intGrilDpos = 0
		intPointRow = 0
		intBuzRow = 0
		intBuzDpos = 0
		intBuzDposZ = 0

		If Not ReadBuzaiData(frmMain.flexBuzai) Then
		End If

		If Not ReadPointData(frmMain.flexPoint) Then
		End If

		If Not ReadConnData(frmMain.flexConn) Then
		End If

		' A buzai grid holding only its header row has nothing to process.
		If frmMain.flexBuzai.Rows.Count = 1 Then
		Else
			strTbl = "tblConnD"

			For i = 1 To frmMain.flexBuzai.Rows.Count - 1

				strKind = CStr(frmMain.flexBuzai.Item(i, 4))

				If strKind = "A" OrElse strKind = "H" OrElse strKind = "G" OrElse strKind = "a" Then
					' CInt raises an exception when this ID cell cannot be converted.
					lngBuzaiID = CInt(frmMain.flexBuzai.Item(i, 2))
					strGrille = CStr(frmMain.flexBuzai.Item(i, 3))

					intDp1 = CIntSafty(frmMain.flexBuzai.Item(i, BuzaiIndex.Dp1))

					Select Case intDp1
						Case 1, 3, 4
							' FindRow looks in column 0 from row 1 for an exact, case-insensitive
							' match and returns -1 when none is found.
							intConnRow = frmMain.flexConn.FindRow(CStr(lngBuzaiID), 1, 0, False, True, False)

							If intConnRow > 0 Then
								intDpos = CIntSafty(frmMain.flexConn.Item(intConnRow, ConnIndex.Dpos))

								If intDpos = 0 Then
									intGrilDpos = GetGrille_Dpos(strGrille, lngBuzaiID, intDp1, 0, "", 0)
									lngBuzaiID2 = CIntSafty(frmMain.flexConn.Item(intConnRow, ConnIndex.BuzaiID_2))

									' A grille Dpos of 0 is stored as -1. Otherwise the value is
									' stored and the related buzai is adjusted.
									If intGrilDpos = 0 Then
										gcmd.CommandText = "UPDATE tblConnD SET Dpos=-1 WHERE BuzaiID_1=" & CStr(lngBuzaiID) & " AND BuzaiID_2=" & CStr(lngBuzaiID2)
										gcmd.ExecuteNonQuery()
									Else
										gcmd.CommandText = "UPDATE tblConnD SET Dpos=" & intGrilDpos & " WHERE BuzaiID_1=" & lngBuzaiID & " AND BuzaiID_2=" & lngBuzaiID2
										gcmd.ExecuteNonQuery()

										' The related buzai ID is taken from column 7 of the
										' flexPoint row matching the grille ID, then located in
										' column 2 of flexBuzai.
										intPointRow = frmMain.flexPoint.FindRow(CStr(lngBuzaiID), 1, 0, False, True, False)

										If intPointRow > 0 Then
											lngBuzaiID3 = CInt(frmMain.flexPoint.Item(intPointRow, 7))
											intBuzRow = frmMain.flexBuzai.FindRow(CStr(lngBuzaiID3), 1, 2, False, True, False)

											If intBuzRow > 0 Then
												intBuzDpos = CIntSafty(frmMain.flexBuzai.Item(intBuzRow, BuzaiIndex.Dpos))
												intBuzDposZ = CIntSafty(frmMain.flexBuzai.Item(intBuzRow, BuzaiIndex.DposZ))

												' Each value is reduced only when it is at least the
												' grille Dpos, so neither becomes negative. For
												' example, Dpos 500, DposZ 300 and grille Dpos 400
												' give Dpos 100, with DposZ left at 300.
												If intBuzDposZ >= intGrilDpos Then intBuzDposZ = intBuzDposZ - intGrilDpos
												If intBuzDpos >= intGrilDpos Then intBuzDpos = intBuzDpos - intGrilDpos

												gcmd.CommandText = "UPDATE tblBuzaiD SET Dpos=" & intBuzDpos & " , DposZ=" & intBuzDposZ & " WHERE BuzaiID=" & lngBuzaiID3
												gcmd.ExecuteNonQuery()
											End If
										End If
									End If
								End If
							End If
					End Select
				End If

			Next
		End If

	End Sub

End Module
