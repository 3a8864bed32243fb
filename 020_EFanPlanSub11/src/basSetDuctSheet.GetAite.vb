' Works out which part and branch number lies at the far end of a pipe run by reading three grids
' on frmMain: flexPoint for point rows, flexConn for connection rows and flexBuzai for part rows.
' It also reads duct sizes and part numbers from the master tables. GetAite starts at one point
' row and reads the partner ID, branch number and kind code from columns 7 to 9. Depending on the
' kind, it then swaps the branch between 1 and 2, or keeps hopping through further point rows
' until a final partner is reached. GetBungiCnt and GetBuzaiHinban only read the grids.
' GetBuzaiDsize uses the module-wide command gcmdMst and reader gdbRDMst, closing each reader
' before the command runs its next query.
Option Strict Off
Option Explicit On
Partial Module basSetDuctSheet

	'********************************************************************************
	'　機能：管渡り配管の相手ポイント情報を取得する
	'
	'　引数：intMotoBuzaiID : (I  )部材ID
	'　　　：intMotoSubNo   : (I  )部材枝番（Ａ点・Ｂ点のポイント番号）
	'　　　：intSakiAiteID  : (  O)変換後の管渡り配管の相手の部材ID
	'　　　：intSakiAiteSubNo:(  O)変換後の管渡り配管の相手の部材枝番
	'
	'　備考：
	'********************************************************************************
	Sub GetAite(ByVal intMotoBuzaiID As Short, ByVal intMotoSubNo As Short, ByRef intSakiAiteID As Short, ByRef intSakiAiteSubNo As Short, ByRef strSakiAiteKigou As String, ByVal intSw As Short)
		' The three ByRef outputs are written only when a point row matches; otherwise the
		' caller's values pass through unchanged.
		Dim i As Short
		Dim j As Short
		Dim cRow As Short
		Dim k As Short
		Dim w As Short
		
		' Branch number 0 returns at once, so all three outputs keep whatever the caller passed
		' in.
		If intMotoSubNo = 0 Then
			Exit Sub
		End If
		
		' Scanning starts at row 1, and only the first row whose columns 0 and 1 equal the part ID
		' and branch number is used, because every path below ends in Exit For or Exit Sub.
		For i = 1 To frmMain.flexPoint.Rows.Count - 1
			'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(的を絞った要素). に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
			If intMotoBuzaiID = frmMain.flexPoint(i, 0) And intMotoSubNo = frmMain.flexPoint(i, 1) Then
				'次のポイント
				'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(). に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
				intSakiAiteID = CShort(frmMain.flexPoint(i, 7))
				'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(). に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
				intSakiAiteSubNo = CShort(frmMain.flexPoint(i, 8))
				'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(). に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
				strSakiAiteKigou = CStr(frmMain.flexPoint(i, 9))
				
				' The loop repeats only for kinds P, p or L with intSw = 1 that do not return
				' early: the hops below replace the partner, and the next pass classifies the new
				' kind. Every other kind leaves on the first pass through Exit_Renamed, Exit Do or
				' Exit Sub.
				Do
					' For R and J, and likewise for S, U, K, M and for B, C, c, T below, the
					' partner's branch number is swapped and the search ends: 1 becomes 2, and any
					' other value, such as 2 or 3, becomes 1.
					If strSakiAiteKigou = "R" Or strSakiAiteKigou = "J" Then
						'R/J：十字ダクト
						If intSakiAiteSubNo = 1 Then
							intSakiAiteSubNo = 2
						Else
							intSakiAiteSubNo = 1
						End If
						' Jumping to Exit_Renamed leaves both the Do loop and the row scan in one
						' step.
						GoTo Exit_Renamed
					End If
					
					If strSakiAiteKigou = "S" Then
						If intSakiAiteSubNo = 1 Then
							intSakiAiteSubNo = 2
						Else
							intSakiAiteSubNo = 1
						End If
						GoTo Exit_Renamed
					End If
					
					If strSakiAiteKigou = "U" Then
						If intSakiAiteSubNo = 1 Then
							intSakiAiteSubNo = 2
						Else
							intSakiAiteSubNo = 1
						End If
						GoTo Exit_Renamed
					End If
					
					If strSakiAiteKigou = "K" Then
						If intSakiAiteSubNo = 1 Then
							intSakiAiteSubNo = 2
						Else
							intSakiAiteSubNo = 1
						End If
						GoTo Exit_Renamed
					End If
					
					If strSakiAiteKigou = "M" Then
						If intSakiAiteSubNo = 1 Then
							intSakiAiteSubNo = 2
						Else
							intSakiAiteSubNo = 1
						End If
						GoTo Exit_Renamed
					End If
					
					If strSakiAiteKigou = "B" Or strSakiAiteKigou = "C" Or strSakiAiteKigou = "c" Or strSakiAiteKigou = "T" Then
						'B：電動切換式・CFV付 CFX付
						If intSakiAiteSubNo = 1 Then
							intSakiAiteSubNo = 2
						Else
							intSakiAiteSubNo = 1
						End If
						GoTo Exit_Renamed
					End If
					
					' With intSw = 1, the run is followed past P, p and L points to the part
					' beyond them; with any other intSw, only the branch number is adjusted and
					' the routine returns.
					If strSakiAiteKigou = "P" Or strSakiAiteKigou = "p" Or strSakiAiteKigou = "L" Then
						'strSakiAiteKigouが"L"の場合の処理を追加
						If intSw = 1 Then
							'Lの場合、管渡り先がA点になる可能性があるため別に処理
							w = 0
							' For L, two lookups run in sequence: flip the branch, find the
							' partner's row with that branch and take its columns 7 to 9, then
							' flip again and repeat; the Do loop then reclassifies whatever kind
							' the second lookup produced.
							If strSakiAiteKigou = "L" Then
								'F、E、A、a、G、H、h、B、c、C以外の場合、管渡りと別の配管がされている可能性が
								'あるためそのパターンに対応
								'P、p、Lの場合、ダクト点のA点とB点を入れ替える
								If intSakiAiteSubNo = 1 Then
									intSakiAiteSubNo = 2
								Else
									intSakiAiteSubNo = 1
								End If
								'管渡り先がA点になっているパターン対策
								cRow = frmMain.flexPoint.FindRow(CStr(intSakiAiteID), 1, 0, False, True, False)
								' A -1 from FindRow becomes Rows.Count, so the following scan runs
								' zero times and the partner values stay as they were.
								If cRow = -1 Then cRow = frmMain.flexPoint.Rows.Count
								' Starting at the row FindRow found for the partner ID, the scan
								' takes the first row at or below it whose column 1 equals the
								' current branch number, then stops.
								For j = cRow To frmMain.flexPoint.Rows.Count - 1
									'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(). に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
									If intSakiAiteSubNo = frmMain.flexPoint(j, 1) Then
										'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(). に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
										intSakiAiteID = CShort(frmMain.flexPoint(j, 7))
										'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(j, 8) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
										intSakiAiteSubNo = CShort(frmMain.flexPoint(j, 8))
										'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(j, 9) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
										strSakiAiteKigou = CStr(frmMain.flexPoint(j, 9))
										Exit For
									End If
								Next j
								
								' The same flip and lookup run once more, starting from the
								' partner reached by the first lookup.
								If intSakiAiteSubNo = 1 Then
									intSakiAiteSubNo = 2
								Else
									intSakiAiteSubNo = 1
								End If
								'管渡り先がA点になっているパターン対策
								cRow = frmMain.flexPoint.FindRow(CStr(intSakiAiteID), 1, 0, False, True, False)
								If cRow = -1 Then cRow = frmMain.flexPoint.Rows.Count
								For j = cRow To frmMain.flexPoint.Rows.Count - 1
									'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(). に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
									If intSakiAiteSubNo = frmMain.flexPoint(j, 1) Then
										'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(). に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
										intSakiAiteID = CShort(frmMain.flexPoint(j, 7))
										'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(j, 8) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
										intSakiAiteSubNo = CShort(frmMain.flexPoint(j, 8))
										'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(j, 9) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
										strSakiAiteKigou = CStr(frmMain.flexPoint(j, 9))
										Exit For
									End If
								Next j
							Else
								'FanConも含まれているかもしれないので
								For k = 1 To frmMain.flexConn.Rows.Count - 1
									'UPGRADE_WARNING: オブジェクト frmMain.flexConn().Item(k, 0) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
									If frmMain.flexConn(k, 0) = intSakiAiteID Then
										' For P and p, the partner ID is first replaced through
										' the connection grid. A row whose column 0 holds the ID
										' supplies column 1, and a row whose column 1 holds it
										' supplies column 0. The first such row ends the scan, and
										' w records whether that row's trimmed column 5 equals
										' "床貫通".
										If Trim(frmMain.flexConn(k, 5)) = "床貫通" Then
											'UPGRADE_WARNING: オブジェクト frmMain.flexConn().Item(k, 1) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
											intSakiAiteID = frmMain.flexConn(k, 1)
											w = 1
										Else
											'UPGRADE_WARNING: オブジェクト frmMain.flexConn().Item(k, 1) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
											intSakiAiteID = frmMain.flexConn(k, 1)
											w = 0
										End If
										Exit For
									Else
										'UPGRADE_WARNING: オブジェクト frmMain.flexConn().Item(k, 1) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
										If frmMain.flexConn(k, 1) = intSakiAiteID Then
											'UPGRADE_WARNING: オブジェクト frmMain.flexConn().Item(k, 0) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
											intSakiAiteID = frmMain.flexConn(k, 0)
											If Trim(frmMain.flexConn(k, 5)) = "床貫通" Then
												'UPGRADE_WARNING: オブジェクト frmMain.flexConn().Item(k, 0) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
												intSakiAiteID = frmMain.flexConn(k, 0)
												w = 1
											Else
												'UPGRADE_WARNING: オブジェクト frmMain.flexConn().Item(k, 0) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
												intSakiAiteID = frmMain.flexConn(k, 0)
												w = 0
											End If
											Exit For
										End If
									End If
								Next k
								' If no connection row matched, the partner ID stays unchanged and
								' w stays 0, so the lookups below still run from branch 1.
								intSakiAiteSubNo = 1
								' When w = 1, the result is the connected part's ID with kind "PS"
								' and branch 1, returned without any point-grid lookup.
								If w = 1 Then
									strSakiAiteKigou = "PS"
									intSakiAiteSubNo = 1
									Exit Sub
								End If
								
								'管渡り先がA点になっているパターン対策
								cRow = frmMain.flexPoint.FindRow(CStr(intSakiAiteID), 1, 0, False, True, False)
								' Otherwise two lookups follow as in the L case. The difference is
								' that the first searches with branch 1 rather than a flipped
								' branch, and only the second is preceded by a flip; afterwards
								' the Do loop reclassifies the kind found.
								If cRow = -1 Then cRow = frmMain.flexPoint.Rows.Count
								For j = cRow To frmMain.flexPoint.Rows.Count - 1
									'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(). に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
									If intSakiAiteSubNo = frmMain.flexPoint(j, 1) Then
										'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(). に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
										intSakiAiteID = CShort(frmMain.flexPoint(j, 7))
										'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(j, 8) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
										intSakiAiteSubNo = CShort(frmMain.flexPoint(j, 8))
										'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(j, 9) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
										strSakiAiteKigou = CStr(frmMain.flexPoint(j, 9))
										Exit For
									End If
								Next j
								
								If intSakiAiteSubNo = 1 Then
									intSakiAiteSubNo = 2
								Else
									intSakiAiteSubNo = 1
								End If
								'管渡り先がA点になっているパターン対策
								cRow = frmMain.flexPoint.FindRow(CStr(intSakiAiteID), 1, 0, False, True, False)
								If cRow = -1 Then cRow = frmMain.flexPoint.Rows.Count
								For j = cRow To frmMain.flexPoint.Rows.Count - 1
									'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(). に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
									If intSakiAiteSubNo = frmMain.flexPoint(j, 1) Then
										'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(). に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
										intSakiAiteID = CShort(frmMain.flexPoint(j, 7))
										'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(j, 8) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
										intSakiAiteSubNo = CShort(frmMain.flexPoint(j, 8))
										'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(j, 9) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
										strSakiAiteKigou = CStr(frmMain.flexPoint(j, 9))
										Exit For
									End If
								Next j
							End If
						Else
							' With intSw other than 1, L swaps the branch (1 to 2, anything else
							' to 1). P and p turn branch 1 into 2 and leave any other value, such
							' as 2 or 3, as it is.
							If strSakiAiteKigou = "L" Then
								If intSakiAiteSubNo = 1 Then
									intSakiAiteSubNo = 2
								Else
									intSakiAiteSubNo = 1
								End If
								Exit Sub
							Else
								If intSakiAiteSubNo = 1 Then
									intSakiAiteSubNo = 2
								End If
								Exit Sub
							End If
						End If
					Else
						' Kinds in this list force branch 1, and D and V keep the branch.
						' Otherwise a partner ID of 9999 forces 1, t swaps between 1 and 2, and
						' any remaining kind turns 1 into 2 and keeps other values. The kind tests
						' come first, so a listed kind with ID 9999 still takes its own branch.
						' The ID test compares a Short with a string, which becomes a numeric
						' comparison under Option Strict Off.
						If strSakiAiteKigou = "H" Or strSakiAiteKigou = "A" Or strSakiAiteKigou = "a" Or strSakiAiteKigou = "E" Or strSakiAiteKigou = "F" Or strSakiAiteKigou = "X" Or strSakiAiteKigou = "Y" Or strSakiAiteKigou = "h" Or strSakiAiteKigou = "G" Then
							'FanCon付の場合、A点にしておく
							intSakiAiteSubNo = 1
						ElseIf strSakiAiteKigou = "D" Or strSakiAiteKigou = "V" Then
							'D/Vの場合、枝番はそのまま
						ElseIf intSakiAiteID = "9999" Then
							'管渡り先: 大気開放
							intSakiAiteSubNo = 1
							'ダンパユニット・ダクト中間がある可能性あり。
						ElseIf strSakiAiteKigou = "t" Then
							'管渡り先: ダンパユニット・ダクト中間にシーン状の配管あり
							If intSakiAiteSubNo = 1 Then
								intSakiAiteSubNo = 2
							Else
								intSakiAiteSubNo = 1
							End If
						Else
							If intSakiAiteSubNo = 1 Then
								intSakiAiteSubNo = 2
							End If
						End If
						' Exit Do lands on Exit_Renamed, so this branch also ends the row scan.
						Exit Do
					End If
				Loop 
			Exit_Renamed: 
				' Every path that does not return passes here, so at most one matching point row
				' is ever processed.
				Exit For
			End If
		Next i
		
	End Sub
	
	'********************************************************************************
	'　機能：管渡り配管への分岐ポイント数を取得する
	'
	'　引数：intMotoBuzaiID    : (I  )部材ID
	'　　　：intBungiAiteSubNo : (  O)分岐ポイントの分岐先部材枝番
	'
	'　戻値：分岐ポイント数
	'
	'　備考：
	'********************************************************************************
	Function GetBungiCnt(ByVal intMotoBuzaiID As Short, ByRef intBungiAiteSubNo() As Short) As Short
		
		Dim i As Short
		Dim intBungiCnt As Short
		
		intBungiCnt = 0
		
		' Counts the part's point rows whose branch number is above 1 and whose partner ID in
		' column 7 is neither 9999 nor 0. Each such branch number is stored in intBungiAiteSubNo
		' from index 0 upward, in row order. Example: branches 1, 2 and 3 with partners 5, 9999
		' and 7 give a count of 1 and element 0 = 3, because branch 1 is never counted and branch
		' 2 points to 9999.
		For i = 1 To frmMain.flexPoint.Rows.Count - 1
			'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(). に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
			If frmMain.flexPoint(i, 0) = intMotoBuzaiID Then
				'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(i, 1) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
				If frmMain.flexPoint(i, 1) > 1 Then
					'UPGRADE_WARNING: オブジェクト frmMain.flexPoint(i, 7) に既定のプロパティが適用されました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm を参照してください。
					If frmMain.flexPoint(i, 7) = 9999 Or frmMain.flexPoint(i, 7) = 0 Then
						'分岐ポイント以外の場合、処理をスキップする
					Else
						' The caller must size the array to hold every counted branch; a write
						' past its upper bound raises an IndexOutOfRangeException, and elements
						' beyond the count keep their earlier values.
						intBungiAiteSubNo(intBungiCnt) = CShort(frmMain.flexPoint(i, 1))
						intBungiCnt = intBungiCnt + 1
					End If
					
				End If
			End If
		Next i
		
		' The count is also the number of valid leading elements, and is 0 when the part has no
		' rows or none qualify.
		GetBungiCnt = intBungiCnt
		
	End Function
	
	'********************************************************************************
	'　機能：ダクトサイズ（管径）を取得する
	'
	'　引数：strHinban  : (I  )部材品番
	'　　　：strKigou   : (I  )部材品種記号
	'
	'　戻値：ダクトサイズ（管径）
	'
	'********************************************************************************
	Function GetBuzaiDsize(ByVal strHinban As String, ByVal strKigou As String) As Single
		
		Dim sDsize As Single
		Dim sA1 As Single
		Dim sB1 As Single
		Dim strNewHinban As String
		
		' 0 is both the start value and the result for any kind not listed below, or for a part
		' number not found in its table.
		sDsize = 0
		sA1 = 0
		
		' Each case reads only the first row of its query. H, A, G, a, E, F, B and T divide the
		' stored column by 1000, while C, c, K, J and M return it as stored. So a stored 150
		' yields 0.15 for a hood but 150 for a chamber.
		Select Case strKigou
			
			Case "H", "A", "G", "a"
				
				'グリル/ノズルの場合
				gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR='" & Replace(strHinban, "'", "''") & "' Order by Hinban_GR"
				' Single quotes in the part number are doubled so it stays one SQL string literal,
				' and every query in this function does the same.
				gdbRDMst = gcmdMst.ExecuteReader
				Do While gdbRDMst.Read
					'UPGRADE_WARNING: オブジェクト gdbRDMst().Item(duct) の既定のプロパティ値の解決に失敗しました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
					sDsize = gdbRDMst("duct") / 1000
					' Exit Do after the first Read keeps only the first matching row; when there
					' is no row, sDsize stays at 0.
					Exit Do
				Loop 
				gdbRDMst.Close()
				
				' When the grille lookup left 0, MstHin0New maps the part number, taken as MainPN,
				' to its Hinban, and the grille table is queried again with that value.
				If sDsize = 0 Then
					strNewHinban = strHinban
					gcmdMst.CommandText = "select * from MstHin0New WHERE MainPN='" & Replace(strHinban, "'", "''") & "' Order by MainPN"
					gdbRDMst = gcmdMst.ExecuteReader
					Do While gdbRDMst.Read
						' strHinban is passed ByVal, so replacing it here changes only the local
						' copy. If MstHin0New has no row, the second grille query simply repeats
						' the first with the unchanged number.
						strHinban = gdbRDMst("Hinban").ToString
						Exit Do
					Loop 
					gdbRDMst.Close()
					
					gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR='" & Replace(strHinban, "'", "''") & "' Order by Hinban_GR"
					gdbRDMst = gcmdMst.ExecuteReader
					Do While gdbRDMst.Read
						'UPGRADE_WARNING: オブジェクト gdbRDMst().Item(duct) の既定のプロパティ値の解決に失敗しました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
						sDsize = gdbRDMst("duct") / 1000
						Exit Do
					Loop 
					gdbRDMst.Close()
				End If
				
			' E and F read the hood table; B and T both read tbl_branchY_V with the same query.
			Case "E", "F"
				'フードの場合（フード設置用のため、フードの枝番は常に1。フードの枝はなし）
				gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H='" & Replace(strHinban, "'", "''") & "' Order by Hinban_H"
				gdbRDMst = gcmdMst.ExecuteReader
				Do While gdbRDMst.Read
					'UPGRADE_WARNING: オブジェクト gdbRDMst().Item(duct) の既定のプロパティ値の解決に失敗しました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
					sDsize = gdbRDMst("duct") / 1000
					Exit Do
				Loop 
				gdbRDMst.Close()
				
			Case "B"
				
				'電動ダンパYの場合
				gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY='" & Replace(strHinban, "'", "''") & "' Order by PN_branchY"
				gdbRDMst = gcmdMst.ExecuteReader
				Do While gdbRDMst.Read
					'UPGRADE_WARNING: オブジェクト gdbRDMst().Item(duct) の既定のプロパティ値の解決に失敗しました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
					sDsize = gdbRDMst("duct") / 1000
					Exit Do
				Loop 
				gdbRDMst.Close()
				
			Case "T"
				'注文手配一般ダクトの場合
				gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY='" & Replace(strHinban, "'", "''") & "' Order by PN_branchY"
				gdbRDMst = gcmdMst.ExecuteReader
				Do While gdbRDMst.Read
					'UPGRADE_WARNING: オブジェクト gdbRDMst().Item(duct) の既定のプロパティ値の解決に失敗しました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
					sDsize = gdbRDMst("duct") / 1000
					Exit Do
				Loop 
				gdbRDMst.Close()
				
			Case "C", "c"
				'チャンバー
				gcmdMst.CommandText = "select * from tbl_chamber WHERE PN_chamber='" & Replace(strHinban, "'", "''") & "' Order by PN_chamber"
				gdbRDMst = gcmdMst.ExecuteReader
				Do While gdbRDMst.Read
					'UPGRADE_WARNING: オブジェクト gdbRDMst().Item(duct) の既定のプロパティ値の解決に失敗しました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
					sDsize = gdbRDMst("duct")
					Exit Do
				Loop 
				gdbRDMst.Close()
				
			' K takes its size from the duct1 column and M from duct_SizeP, both returned without
			' division.
			Case "K"
				'異径
				gcmdMst.CommandText = "select * from tbl_reducer WHERE PN_reducer='" & Replace(strHinban, "'", "''") & "' Order by PN_reducer"
				gdbRDMst = gcmdMst.ExecuteReader
				Do While gdbRDMst.Read
					'UPGRADE_WARNING: オブジェクト gdbRDMst().Item(duct1) の既定のプロパティ値の解決に失敗しました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
					sDsize = gdbRDMst("duct1")
					Exit Do
				Loop 
				gdbRDMst.Close()
				
			Case "J"
				gcmdMst.CommandText = "select * from tbl_filterunit WHERE PN_filterunit='" & Replace(strHinban, "'", "''") & "' Order by PN_filterunit"
				gdbRDMst = gcmdMst.ExecuteReader
				Do While gdbRDMst.Read
					'UPGRADE_WARNING: オブジェクト gdbRDMst().Item(duct) の既定のプロパティ値の解決に失敗しました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
					sDsize = gdbRDMst("duct")
					Exit Do
				Loop 
				gdbRDMst.Close()
				
			Case "M"
				'サイレンサーボックス（発注用ダクト）
				gcmdMst.CommandText = "select * from tbl_SilenceBOX WHERE MainPN_SBOX='" & Replace(strHinban, "'", "''") & "' Order by MainPN_SBOX"
				gdbRDMst = gcmdMst.ExecuteReader
				Do While gdbRDMst.Read
					'UPGRADE_WARNING: オブジェクト gdbRDMst().Item(duct_SizeP) の既定のプロパティ値の解決に失敗しました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
					sDsize = gdbRDMst("duct_SizeP")
					Exit Do
				Loop 
				gdbRDMst.Close()
				
		End Select
		
		'UPGRADE_WARNING: オブジェクト GetBuzaiDsize の既定のプロパティ値の解決に失敗しました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
		GetBuzaiDsize = sDsize
		
	End Function
	
	'********************************************************************************
	'　機能：部材品番を取得する
	'
	'　引数：strBuzaiID : (I  )部材ID
	'
	'　備考：
	'********************************************************************************
	Function GetBuzaiHinban(ByVal intBuzaiID As Short, ByRef intBPos As Short) As String
		
		Dim intRow As Short
		Dim w As String
		Dim s() As String
		Dim h1 As Short
		
		' Both outputs are set before the search, so a part ID not found in flexBuzai returns ""
		' with intBPos = -1.
		GetBuzaiHinban = ""
		intBPos = -1
		' The part ID is looked up in column 2 of flexBuzai, and a -1 result means no row matched.
		intRow = frmMain.flexBuzai.FindRow(CStr(intBuzaiID), 1, 2, False, True, False)
		If intRow = - 1 Then
			Exit Function
		End If
		
		'UPGRADE_WARNING: オブジェクト frmMain.flexBuzai().Item() の既定のプロパティ値の解決に失敗しました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
		GetBuzaiHinban = frmMain.flexBuzai(intRow, 3)
		'修正箇所20071106 ここから
		'UPGRADE_WARNING: オブジェクト frmMain.flexBuzai().Item(intRow, 4) の既定のプロパティ値の解決に失敗しました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
		If (frmMain.flexBuzai(intRow, 4) = "R") Or (frmMain.flexBuzai(intRow, 4) = "RT") Then
			' For kinds R and RT in column 4, an empty part number becomes "（未定）". Otherwise the
			' stored code is converted by SetCodeFiguretoName under the key "DuctSyu_S".
			If GetBuzaiHinban = "" Then
				'UPGRADE_WARNING: オブジェクト GetBuzaiHinban の既定のプロパティ値の解決に失敗しました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
				GetBuzaiHinban = "（未定）"
			Else
				w = "DuctSyu_S"
				'UPGRADE_WARNING: オブジェクト GetBuzaiHinban の既定のプロパティ値の解決に失敗しました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
				GetBuzaiHinban = SetCodeFiguretoName(w, GetBuzaiHinban)
				' The converted name is split by SplitStringByDelimiter on "(現地手配品)", starting
				' from an empty array, and only element 0 is kept. On success, intBPos receives
				' the grid row that was found, for the caller to reuse.
				ReDim s(-1)
				w = "(現地手配品)"
				'UPGRADE_WARNING: オブジェクト GetBuzaiHinban の既定のプロパティ値の解決に失敗しました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
				h1 = SplitStringByDelimiter(GetBuzaiHinban, s, w)
				'UPGRADE_WARNING: オブジェクト GetBuzaiHinban の既定のプロパティ値の解決に失敗しました。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
				GetBuzaiHinban = s(0)
			End If
		End If
		'修正箇所20071106 ここまで
		
		'ポイントを記憶
		intBPos = intRow
		
	End Function
End Module
