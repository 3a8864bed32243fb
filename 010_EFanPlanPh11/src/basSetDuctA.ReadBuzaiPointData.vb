' Loads parts, composition, fan, kitchen-hood and connection-point records from database tables
' into C1FlexGrid grids, and renumbers the connection points of chamber members. Every Read
' function uses the shared gcmd command and gdbRD reader. Each one clears its grid down to the
' header row, runs an ordered select, copies fields into fixed column positions from row 1 on,
' closes the reader and returns True. ChkChamber_SubNo works on a member grid and on a point grid
' already filled by ReadPointData. It picks out the chamber members and remaps their SubNo values
' according to the matching layout figure in mcolZukeis, flags the members, and then writes the
' points back and reloads them.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basSetDuctA
	
	'パッケージコード、コードフォルダより部材情報を取得する
	
	Public Function ReadBuzaiDataPAC(ByRef objTarget As C1FlexGrid) As Boolean
		
		' i is a Short, so a table with more than 32767 records would overflow it.
		Dim i As Short
		
		' The result stays False unless the read loop and Close both finish.
		ReadBuzaiDataPAC = False
		
		' Setting Rows.Count to 1 keeps only header row 0 and discards earlier data, which is why
		' i starts at 1.
		objTarget.Rows.Count = 1
		i = 1
		
		' The sort keys fix the grid row order that later row scans see: BuzaiID first, then RecNo
		' within each part.
		gcmd.CommandText = "select * from tblBuzaiPAC order by BuzaiID,RecNo"
		gdbRD = gcmd.ExecuteReader
		
		Do While gdbRD.Read
			
			' Rows.Add appends row i. Columns 0–5 hold HontID, BuzaiID, BuHinban, Daisu, RecNo and
			' Kubun. The ID fields are stored as raw values, while the counts go through ToString
			' and CIntSafty.
			objTarget.Rows.Add()
			
			'親機品番ＩＤ
			objTarget.Item(i, 0) = gdbRD.Item("HontID")
			
			'接続部材ＩＤ
			objTarget.Item(i, 1) = gdbRD.Item("BuzaiID")
			
			'部材品番
			objTarget.Item(i, 2) = gdbRD.Item("BuHinban").ToString
			
			'台数
			objTarget.Item(i, 3) = CIntSafty(gdbRD.Item("Daisu").ToString)
			
			'レコード番号
			objTarget.Item(i, 4) = CIntSafty(gdbRD.Item("RecNo").ToString)
			
			'区分
			objTarget.Item(i, 5) = CIntSafty(gdbRD.Item("Kubun").ToString)
			
			i = i + 1
			
		Loop 
		
		' Closing the shared reader lets gcmd and gdbRD be reused by the next read.
		gdbRD.Close()
		
		ReadBuzaiDataPAC = True
		On Error GoTo 0
		Exit Function
		
	End Function
	
	'パッケージコード、コードフォルダより部材構成情報を取得する
	
	Public Function ReadKouseiDataPAC(ByRef objTarget As C1FlexGrid) As Boolean
		
		Dim i As Short
		
		ReadKouseiDataPAC = False
		
		objTarget.Rows.Count = 1
		i = 1
		
		' Rows are sorted by HontID and then K_No. Columns 0–4 hold HontID, BuzaiID, K_No, Hinban
		' and Kubun.
		gcmd.CommandText = "select * from tblKouseiPAC order by HontID,K_No"
		gdbRD = gcmd.ExecuteReader
		
		Do While gdbRD.Read
			
			objTarget.Rows.Add()
			
			'親機品番ＩＤ
			objTarget.Item(i, 0) = gdbRD.Item("HontID")
			
			'接続部材ＩＤ
			objTarget.Item(i, 1) = gdbRD.Item("BuzaiID")
			
			'Ｋナンバー
			objTarget.Item(i, 2) = gdbRD.Item("K_No")
			
			'品番
			objTarget.Item(i, 3) = gdbRD.Item("Hinban").ToString
			
			'区分
			objTarget.Item(i, 4) = CIntSafty(gdbRD.Item("Kubun").ToString)
			
			i = i + 1
			
		Loop 
		
		gdbRD.Close()
		
		ReadKouseiDataPAC = True
		On Error GoTo 0
		Exit Function
		
	End Function
	
	'バーチカルルーフファンデータを読む
	
	Public Function ReadBuzaiDataVHS(ByRef objTarget As C1FlexGrid) As Boolean
		
		Dim i As Short
		
		ReadBuzaiDataVHS = False
		
		objTarget.Rows.Count = 1
		i = 1
		
		' Only BuzaiID orders these rows. The grid gets 12 columns, 0–11, in the order assigned
		' below.
		gcmd.CommandText = "select * from tblBuzaiVHS order by BuzaiID"
		gdbRD = gcmd.ExecuteReader
		
		Do While gdbRD.Read
			
			' Only Syu is converted to a string. Every other field, including the box flag and the
			' box sizes, is copied raw.
			objTarget.Rows.Add()
			
			'本体品番ＩＤ
			objTarget.Item(i, 0) = gdbRD.Item("HontID")
			
			'枝番号
			objTarget.Item(i, 1) = gdbRD.Item("BuzaiID")
			
			'外寸W
			objTarget.Item(i, 2) = gdbRD.Item("Width")
			
			'外寸L
			objTarget.Item(i, 3) = gdbRD.Item("Length")
			
			'送風機有効圧力
			objTarget.Item(i, 4) = gdbRD.Item("f")
			
			'機種
			objTarget.Item(i, 5) = gdbRD.Item("Syu").ToString
			
			'空気密度
			objTarget.Item(i, 6) = gdbRD.Item("zeta")
			
			'ボックスサイズフラグ
			objTarget.Item(i, 7) = gdbRD.Item("Box_SizeFlg")
			
			'ボックスサイズＷ
			objTarget.Item(i, 8) = gdbRD.Item("Box_W")
			
			'ボックスサイズＬ
			objTarget.Item(i, 9) = gdbRD.Item("Box_L")
			
			'ボックスサイズＨ
			objTarget.Item(i, 10) = gdbRD.Item("Box_H")
			
			'ボックス空気密度
			objTarget.Item(i, 11) = gdbRD.Item("Box_zeta")
			
			i = i + 1
			
		Loop 
		
		gdbRD.Close()
		
		ReadBuzaiDataVHS = True
		On Error GoTo 0
		Exit Function
		
	End Function
	
	'キッチンフードデータを読む
	
	Public Function ReadBuzaiDataKitchen(ByRef objTarget As C1FlexGrid) As Boolean
		
		Dim i As Short
		
		ReadBuzaiDataKitchen = False
		
		objTarget.Rows.Count = 1
		i = 1
		
		gcmd.CommandText = "select * from tblBuzaiKitchen order by BuzaiID"
		' The grid gets 17 columns, 0–16. The W/L pairs of chambers A, B and C sit at 4–7 and
		' 9–10, with the B and C positions at 8 and 11.
		gdbRD = gcmd.ExecuteReader
		
		Do While gdbRD.Read
			
			objTarget.Rows.Add()
			
			'本体品番ＩＤ
			objTarget.Item(i, 0) = gdbRD.Item("HontID")
			
			'枝番号
			objTarget.Item(i, 1) = gdbRD.Item("BuzaiID")
			
			'外寸W
			objTarget.Item(i, 2) = gdbRD.Item("Width")
			
			'外寸L
			objTarget.Item(i, 3) = gdbRD.Item("Length")
			
			'外寸W_A
			objTarget.Item(i, 4) = gdbRD.Item("Width_A")
			
			'外寸L_A
			objTarget.Item(i, 5) = gdbRD.Item("Length_A")
			
			'外寸W_B
			objTarget.Item(i, 6) = gdbRD.Item("Width_B")
			
			'外寸L_B
			objTarget.Item(i, 7) = gdbRD.Item("Length_B")
			
			'Bチャンバー位置
			objTarget.Item(i, 8) = gdbRD.Item("Distance_B")
			
			'外寸W_C
			objTarget.Item(i, 9) = gdbRD.Item("Width_C")
			
			'外寸L_C
			objTarget.Item(i, 10) = gdbRD.Item("Length_C")
			
			'Cチャンバー位置
			objTarget.Item(i, 11) = gdbRD.Item("Distance_C")
			
			'機種
			objTarget.Item(i, 12) = gdbRD.Item("Syu").ToString
			
			'空気密度
			objTarget.Item(i, 13) = gdbRD.Item("zeta")
			
			'グリスフィルタ圧損
			objTarget.Item(i, 14) = gdbRD.Item("GF_Pa")
			
			'グリスフィルタフラグ
			objTarget.Item(i, 15) = gdbRD.Item("GF_Flg")
			
			'ボックスフラグ
			objTarget.Item(i, 16) = gdbRD.Item("Box_Flg")
			
			i = i + 1
			
		Loop 
		
		gdbRD.Close()
		
		ReadBuzaiDataKitchen = True
		On Error GoTo 0
		Exit Function
		
	End Function
	
	'ポイントデータを読む
	
	Public Function ReadPointData(ByRef objTarget As C1FlexGrid) As Boolean
		
		Dim i As Short
		
		ReadPointData = False
		
		objTarget.Rows.Count = 1
		i = 1
		
		gcmd.CommandText = "select * from tblPointD order by BuzaiID,SubNo"
		gdbRD = gcmd.ExecuteReader
		
		Do While gdbRD.Read
			
			' Records with BuzaiID 0 are skipped before Rows.Add and before i is incremented, so
			' they leave no gap in the grid.
			If gdbRD.Item("BuzaiID") = 0 Then Continue Do
			
			' Column 6 stores Dsize times 1000, so a stored 0.15 becomes 150. Columns 7–9 hold the
			' partner part ID, its SubNo and its symbol.
			objTarget.Rows.Add()
			
			'接続部材ＩＤ
			objTarget.Item(i, 0) = gdbRD.Item("BuzaiID")
			
			'サブナンバー
			objTarget.Item(i, 1) = gdbRD.Item("SubNo")
			
			'記号
			objTarget.Item(i, 2) = gdbRD.Item("Kigou")
			
			'Ｘ値
			objTarget.Item(i, 3) = gdbRD.Item("X")
			
			'Ｙ値
			objTarget.Item(i, 4) = gdbRD.Item("Y")
			
			'方向
			objTarget.Item(i, 5) = gdbRD.Item("SR")
			
			'Ｄサイズ
			objTarget.Item(i, 6) = gdbRD.Item("Dsize") * 1000
			
			'相手配管ＩＤ
			objTarget.Item(i, 7) = gdbRD.Item("AiteBuzaiID")
			
			'相手サブナンバー
			objTarget.Item(i, 8) = gdbRD.Item("AiteSubNo")
			
			'相手記号
			objTarget.Item(i, 9) = gdbRD.Item("AiteKigou")
			
			'ＣＨＫフラグ
			objTarget.Item(i, 10) = gdbRD.Item("ChkFlg")
			
			'Ｄサイズ
			objTarget.Item(i, 11) = CSngSafty(gdbRD.Item("DsizeW").ToString) * 1000
			' DsizeW and DsizeH pass through ToString and CSngSafty before scaling, unlike Dsize
			' at column 6, so an empty value is handled by CSngSafty.
			objTarget.Item(i, 12) = CSngSafty(gdbRD.Item("DsizeH").ToString) * 1000
			
			i = i + 1
			
		Loop 
		
		gdbRD.Close()
		
		ReadPointData = True
		On Error GoTo 0
		Exit Function
		
	End Function
	
	
	'レイアウトデータのとおり、チャンバーにSUBNOを配置する
	
	Public Sub ChkChamber_SubNo(ByRef objTarget_B As C1FlexGrid, ByRef objTarget_P As C1FlexGrid)
		
		Dim ii As Short
		Dim idx As Short
		Dim i As Short
		Dim k As Short
		Dim m As Short
		Dim row As Short
		Dim cnt As Short
		Dim jj As Short
		Dim iB As Short
		Dim KNo As Short
		' Ref holds at most 101 chamber IDs. The per-chamber arrays hold 11 points each, so a
		' chamber with more points would exceed their bounds.
		Dim Ref(100) As Integer
		Dim TmpChSubNo(10) As Integer
		Dim ChSubNo(10) As Integer
		Dim BeforeSubNo(10) As Integer
		Dim AfterSubNo(10) As Integer
		Dim strKeys(-1) As String
		Dim intCntCC As Short
		Dim Z As Zukei
		
		ii = 0
		i = 0
		k = 0
		m = 0
		
		For i = 0 To 100
			Ref(i) = 0
		Next i
		
		'チャンバー部材のIDを集める
		For idx = 1 To objTarget_B.Rows.Count - 1
			' A chamber member has "C" or "c" in column 4 and a zero Dp1 column. Its part ID comes
			' from column 2.
			If objTarget_B.Item(idx, 4) = "C" Or objTarget_B.Item(idx, 4) = "c" Then
				If CIntSafty(objTarget_B.Item(idx, BuzaiIndex.Dp1)) = 0 Then
					Ref(ii) = CInt(objTarget_B.Item(idx, 2))
					ii = ii + 1
				End If
			End If
		Next idx
		
		' When there are no chambers, the point data is neither written nor reloaded.
		If ii = 0 Then Exit Sub
		
		For idx = 0 To ii - 1
			
			For i = 0 To 10
				TmpChSubNo(i) = 0
				ChSubNo(i) = 0
				BeforeSubNo(i) = 0
				AfterSubNo(i) = 0
			Next i
			
			cnt = 0
			' This collects, in grid order, each point of the chamber: its SubNo, its partner part
			' ID (column 7) and its partner SubNo (column 8).
			For row = 1 To objTarget_P.Rows.Count - 1
				If objTarget_P.Item(row, 0) = Ref(idx) Then
					TmpChSubNo(cnt) = CInt(objTarget_P.Item(row, 1))
					ChSubNo(cnt) = 0
					BeforeSubNo(cnt) = CInt(objTarget_P.Item(row, 7))
					AfterSubNo(cnt) = CInt(objTarget_P.Item(row, 8))
					cnt = cnt + 1
				End If
			Next row
			
			m = 0
			k = 0
			
			' The search looks for a type-33 figure whose 7th comma field equals the chamber ID.
			' Its 11th field gives the layout type m, and intFaceCnt_R gives k. If no figure
			' matches, m and k stay 0.
			For Each Z In mcolZukeis
				
				If Z.intType = 33 Then
					
					intCntCC = basCommon.SplitStringByDelimiter(Z.strStrings, strKeys, ",")
					
					If intCntCC > 1 Then
						If strKeys(6) = Ref(idx) Then
							m = CShort(strKeys(10))
							k = Z.intFaceCnt_R
							Exit For
						End If
					End If
				End If
			Next 
			Z = Nothing
			
			'レイアウト図がベースの場合の処理
			For i = 0 To cnt - 1
				ChSubNo(i) = TmpChSubNo(i)
			Next i
			
			' For m=5, k=5 and 8 points, SubNos 1..8 become 1,3,4,5,6,7,2,8. For m=4, k=4 and 7
			' points, 1..7 become 1,3,4,5,6,2,7. For m=7, k=4 and 7 points, 2↔6 and 3↔5 swap while
			' 4 stays.
			Select Case m
				Case 5 '2重床タイプＡ（OA25°カウンター付）2014/2/28変更
					If k = 5 And cnt = 8 Then
						For i = 0 To cnt - 1
							Select Case ChSubNo(i)
								Case 2, 3, 4, 5, 6 'OA側吸い込み用アルミ，OA側吹き出し用アルミ
									ChSubNo(i) = ChSubNo(i) + 1
								Case 7 'エアチャンバー
									ChSubNo(i) = 2
							End Select
						Next i
					End If
				Case 4 '2重床タイプＡ（OA25°カウンター付）
					If k = 4 And cnt = 7 Then
						For i = 0 To cnt - 1
							Select Case ChSubNo(i)
								Case 2, 3, 4, 5 'OA側吸い込み用アルミ，OA側吹き出し用アルミ
									ChSubNo(i) = ChSubNo(i) + 1
								Case 6 'エアチャンバー
									ChSubNo(i) = 2
							End Select
						Next i
					End If
					
				Case 7 '2重床タイプＡ（OA30°カウンター付）
					If k = 4 And cnt = 7 Then
						For i = 0 To cnt - 1
							Select Case ChSubNo(i)
								Case 2
									ChSubNo(i) = 6 'OA側吸い込み用アルミ
								Case 3
									ChSubNo(i) = 5 'エアチャンバー
								Case 5
									ChSubNo(i) = 3 'OA側吹き出し用アルミ
								Case 6
									ChSubNo(i) = 2
							End Select
						Next i
					End If
			End Select
			
			'ポイントデータの中のサブナンバーを組み換え
			For row = 1 To objTarget_P.Rows.Count - 1
				' The old SubNo is looked up in TmpChSubNo, whose values are never rewritten. Its
				' position then selects the new value from ChSubNo.
				KNo = -1
				If objTarget_P.Item(row, 0) = Ref(idx) Then
					KNo = CShort(objTarget_P.Item(row, 1))
					For i = 0 To cnt - 1
						If TmpChSubNo(i) = KNo Then
							KNo = i
							Exit For
						End If
					Next i
					
					If KNo >= 0 Then
						objTarget_P.Item(row, 1) = ChSubNo(KNo)
					End If
				End If
			Next row
			
			'ポイントデータの中の相手サブナンバーを組み換え
			For jj = 0 To cnt - 1
				For row = 1 To objTarget_P.Rows.Count - 1
					KNo = -1
					If objTarget_P.Item(row, 0) = BeforeSubNo(jj) Then
						If objTarget_P.Item(row, 1) = AfterSubNo(jj) Then
							KNo = CShort(objTarget_P.Item(row, 8))
							For i = 0 To cnt - 1
								If TmpChSubNo(i) = KNo Then
									KNo = i
									Exit For
								End If
							Next i
							
							If KNo >= 0 Then
								objTarget_P.Item(row, 8) = ChSubNo(KNo)
							End If
						End If
					End If
				Next row
			Next jj
			
			'チャンバー部材に削除フラグを立てる
			For iB = 1 To objTarget_B.Rows.Count - 1
				If objTarget_B.Item(iB, 2) = Ref(idx) Then
					objTarget_B.Item(iB, 16) = 1
					Exit For
				End If
			Next iB
			
		Next idx
		
		' The remapped points are written back, and the grid is then rebuilt from the table. This
		' also drops any BuzaiID 0 records again.
		UpdatePointData(objTarget_P)
		
		'ポイントデータを読み込む（構成部材アップデート後必ず必要）
		If ReadPointData(objTarget_P) = False Then Exit Sub
		
	End Sub
	
End Module
