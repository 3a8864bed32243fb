' Fills C1FlexGrid grids from three buzai tables, using the shared gcmd command and gdbRD reader.
' Each function first cuts the grid back to its header row, then adds one grid row per record,
' ordered by BuzaiID. ReadBuzaiData does the most work: it copies and converts columns, keeps the
' largest BuzaiID in mintBuzaiID, and then makes three more passes over the finished grid to set
' ring flags, swap joint hinbans using MstHinS14 through gcmdMst, and reset floor names. The
' functions share module-level reader objects, so each one closes its reader before the next
' command runs.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basSetDuctA
	
	Public Function ReadBuzaiData(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
		Dim j As Short
		Dim strMsg As String
        Dim strHinban As String
		Dim intFloorID As Short
        Dim strRingSw As String

        ReadBuzaiData = False

		'Buzaiデータの取得
		objTarget.Rows.Count = 1
		j = 1
		'データの取得
		Call SetFloorID_80()
		gcmd.CommandText = "select * from tblBuzaiD order by BuzaiID"
		gdbRD = gcmd.ExecuteReader
		Do While gdbRD.Read
			'本体・部材・図面のIDがない場合
			If CLngSafty(gdbRD.Item("HontID").ToString) = 0 And CLngSafty(gdbRD.Item("BuzaiID").ToString) = 0 And CLngSafty(gdbRD.Item("ZumenID").ToString) = 0 Then
				' Jumping past the j increment means the skipped record adds no row, so j still
				' points at the next free grid row.
				GoTo CONTINUE_
			End If
			objTarget.Rows.Add()
			objTarget.Item(j, 0) = gdbRD.Item("ZumenID")
			objTarget.Item(j, 1) = gdbRD.Item("HontID")
			objTarget.Item(j, 2) = gdbRD.Item("BuzaiID")
			objTarget.Item(j, 3) = gdbRD.Item("Hinban")
			
			' 類似部材品番チェック
			Select Case Trim(gdbRD.Item("Hinban").ToString)
				Case "Y1"
					objTarget.Item(j, 3) = "W0"
				Case "Y0"
					objTarget.Item(j, 3) = "X2"
				Case "Y2"
					objTarget.Item(j, 3) = "X3"
				Case "Y3"
					objTarget.Item(j, 3) = "X4"
			End Select
			
			objTarget.Item(j, 4) = gdbRD.Item("Kigou")
			objTarget.Item(j, 5) = gdbRD.Item("Syu")
			objTarget.Item(j, 6) = gdbRD.Item("Name")
			objTarget.Item(j, 7) = gdbRD.Item("P1")
			' The stored size is scaled by 1000, so 0.15 becomes 150. A null Dsize leaves column 8
			' unset.
			If Not IsDBNull(gdbRD.Item("Dsize")) Then objTarget.Item(j, 8) = gdbRD.Item("Dsize") * 1000
			objTarget.Item(j, 9) = gdbRD.Item("Dlen")
			objTarget.Item(j, 10) = gdbRD.Item("Dpos")
			objTarget.Item(j, 11) = gdbRD.Item("Mas")
			objTarget.Item(j, 12) = gdbRD.Item("FloorName")
			If IsDBNull(gdbRD.Item("RoomName")) Then
				objTarget.Item(j, 13) = ""
			Else
				objTarget.Item(j, 13) = gdbRD.Item("RoomName")
			End If
			objTarget.Item(j, 14) = gdbRD.Item("RoomID") ' IDで保持
			objTarget.Item(j, 15) = gdbRD.Item("Dsyu")
			' A null Dsyu becomes an empty string, so the Select Case below compares a string.
			If IsDBNull(gdbRD.Item("Dsyu")) Then
				objTarget.Item(j, 15) = ""
			End If
			'2004.05.25  Ｙ（公式）→X（電設）へ変換<s>
			Select Case objTarget.Item(j, 15)
				Case "Y1"
					objTarget.Item(j, 15) = "W0"
				Case "Y0"
					objTarget.Item(j, 15) = "X2"
				Case "Y2"
					objTarget.Item(j, 15) = "X3"
				Case "Y3"
					objTarget.Item(j, 15) = "X4"
			End Select
			'2004.05.25  end<e>
			objTarget.Item(j, 16) = gdbRD.Item("Dp1")
			objTarget.Item(j, 17) = gdbRD.Item("DlenZ")
			objTarget.Item(j, 18) = gdbRD.Item("DposZ")
            objTarget.Item(j, 19) = gdbRD.Item("Ring_Sw").ToString
            objTarget.Item(j, 20) = CIntSafty(gdbRD.Item("FloorID").ToString)
            objTarget.Item(j, 21) = CIntSafty(gdbRD.Item("PaipeSw_Flg").ToString)
            objTarget.Item(j, 22) = CIntSafty(gdbRD.Item("PaipeDpos_Flg").ToString)
            ' From here to On Error GoTo 0, a failure on any column skips only that cell's
            ' assignment, so the row still loads and keeps the columns already filled.
            On Error Resume Next
            objTarget.Item(j, 23) = CIntSafty(gdbRD.Item("IAQ_SW").ToString)
            objTarget.Item(j, 24) = CIntSafty(gdbRD.Item("AreaNo").ToString)
            objTarget.Item(j, 25) = CIntSafty(gdbRD.Item("ApplyKbn").ToString)  '適用記号
            objTarget.Item(j, 26) = Trim(gdbRD.Item("SWHinban").ToString)                'ベーンSW付き品番
            objTarget.Item(j, 27) = Trim(gdbRD.Item("LVHinban").ToString)                'LV付き品番
            objTarget.Item(j, 28) = Trim(gdbRD.Item("Qcheck_G").ToString)                'Gチェック
            objTarget.Item(j, 29) = Trim(gdbRD.Item("Qcheck_H").ToString)                'Hチェック
            objTarget.Item(j, 30) = CSngSafty(gdbRD.Item("zetaRA").ToString) 'RA,SA 2017.03.23追加
            objTarget.Item(j, 31) = CSngSafty(gdbRD.Item("zetaSA").ToString)
            objTarget.Item(j, 32) = CSngSafty(gdbRD.Item("DsizeW").ToString) * 1000
            objTarget.Item(j, 33) = CSngSafty(gdbRD.Item("DsizeH").ToString) * 1000
            On Error GoTo 0
            ' This is a late-bound comparison under Option Strict Off. mintBuzaiID ends as the
            ' largest BuzaiID seen, unless it already held a larger value before the call.
            If mintBuzaiID < gdbRD.Item("BuzaiID") Then
				mintBuzaiID = gdbRD.Item("BuzaiID")
			End If
			' For Kigou R, a Hinban longer than two characters (for example three) is replaced by
			' the raw Dsyu text, not the converted column 15 value.
			If gdbRD.Item("Kigou").ToString = "R" Then
				strHinban = gdbRD.Item("Hinban").ToString
				If strHinban.ToString.Length > 2 Then
                    objTarget.Item(j, 3) = gdbRD.Item("Dsyu").ToString
				End If
			End If
			' Records with no HontID get a fixed HontID and a Kigou rewritten to W or w. This
			' changes columns 1 and 4, which the later passes read.
			If CLngSafty(gdbRD.Item("HontID").ToString) = 0 And gdbRD.Item("Kigou").ToString = "ｾﾝｻｰ" Then
                objTarget.Item(j, 1) = 1500
                objTarget.Item(j, 4) = "W"
			End If
			If CLngSafty(gdbRD.Item("HontID").ToString) = 0 And gdbRD.Item("Kigou").ToString = "室外機" Then
                objTarget.Item(j, 1) = 1600
                objTarget.Item(j, 4) = "w"
			End If
            ' The increment happens only after a row is added, so j always equals the next row's
            ' index.
            j = j + 1
CONTINUE_: 
        Loop
		gdbRD.Close()
		
        'リング条件の取得
        strRingSw = ""
		' This pass applies only to Kigou A, a, G or H with a Ring_Sw of 0. The flag becomes 1
		' when GetRingPlate returns non-blank text for the hinban, and 9 otherwise. Nonzero flags
		' are left as they are.
		For j = 1 To objTarget.Rows.Count - 1
			If (objTarget.Item(j, 4) = "A" Or objTarget.Item(j, 4) = "a" Or objTarget.Item(j, 4) = "G" Or objTarget.Item(j, 4) = "H") Then
                If CIntSafty(objTarget.Item(j, BuzaiIndex.Ring_Sw)) = 0 Then
                    strRingSw = GetRingPlate(objTarget.Item(j, BuzaiIndex.Hinban))
                    If Trim(strRingSw) <> "" Then
                        objTarget.Item(j, 19) = 1 'リング増し出し
                    Else
                        objTarget.Item(j, 19) = 9 'マスター無し
                    End If
                End If
            End If
		Next j
		
		strHinban = ""
		' This pass applies to joint rows (Kigou K or U). Single quotes in the hinban are doubled
		' so the value fits inside the SQL literal. The first New_Hinban matched by Old_Hinban
		' replaces column 3; with no match, or a blank New_Hinban, the hinban stays as it is.
		For j = 1 To objTarget.Rows.Count - 1
			If objTarget.Item(j, 4) = "K" Or objTarget.Item(j, 4) = "U" Then '継手の場合
				strHinban = ""
				gcmdMst.CommandText = "select * from MstHinS14 WHERE Old_Hinban='" & Replace(Trim(objTarget.Item(j, 3)), "'", "''") & "' ORDER BY Old_Hinban"
				gdbRDMst = gcmdMst.ExecuteReader
				' With no rows the read loop is skipped, but the reader is still closed at
				' SKIP_READ so gcmdMst can run again on the next row.
				If gdbRDMst.HasRows = False Then
					GoTo SKIP_READ
                End If
                ' Exit Do means only the first matching record is used.
                Do While gdbRDMst.Read
                    strHinban = Trim(gdbRDMst.Item("New_Hinban"))
                    Exit Do
                Loop
SKIP_READ: 
				gdbRDMst.Close()
				
				If strHinban <> "" Then
					objTarget.Item(j, 3) = strHinban
				End If
			End If
		Next j
		
		intFloorID = 0
		strMsg = ""
		strHinban = ""
		' FloorID 1 to 9 picks the matching L_W floor text. When that text differs from the stored
		' name, column 12 is overwritten. Any other ID, such as 0 or 10, keeps the name from the
		' database.
		For j = 1 To objTarget.Rows.Count - 1
			intFloorID = CIntSafty(objTarget.Item(j, BuzaiIndex.FloorID))
			strHinban = Trim(objTarget.Item(j, 12)) 'フロア名が異なる場合、再セット
			strMsg = ""
			Select Case intFloorID
				Case 1
					strMsg = L_W.Floor_1
				Case 2
					strMsg = L_W.Floor_2
				Case 3
					strMsg = L_W.Floor_3
				Case 4
					strMsg = L_W.Floor_4
				Case 5
					strMsg = L_W.Floor_5
				Case 6
					strMsg = L_W.Floor_6
				Case 7
					strMsg = L_W.Floor_7
				Case 8
					strMsg = L_W.Floor_8
				Case 9
					strMsg = L_W.Floor_9

				Case Else
					strMsg = ""
			End Select
			
			If strMsg <> "" Then
				If strMsg <> strHinban Then
					objTarget.Item(j, 12) = strMsg
				End If
			End If
		Next j
		
		' Reaching this line is the only way to return True. An error outside the guarded block
		' ends the function before it gets here.
		ReadBuzaiData = True
		On Error GoTo 0
		
	End Function
	
	''' <summary>
	''' This reads tblBuzaiYuatu into 11 columns: the IDs, four Buzai/BuHinban pairs and Buzai_GF.
	''' Unlike ReadBuzaiData, it adds every record without skipping any.
	''' </summary>
	Public Function ReadBuzaiDataYuatu(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
		Dim intBuzaiIndex As Short
		ReadBuzaiDataYuatu = False
		
		'Buzai差圧データの取得
		objTarget.Rows.Count = 1
		intBuzaiIndex = 1
		' データの取得
		gcmd.CommandText = "select * from tblBuzaiYuatu order by BuzaiID"
		gdbRD = gcmd.ExecuteReader
		Do While gdbRD.Read
			objTarget.Rows.Add()
			objTarget.Item(intBuzaiIndex, 0) = gdbRD.Item("HontID")
			objTarget.Item(intBuzaiIndex, 1) = gdbRD.Item("BuzaiID")
			objTarget.Item(intBuzaiIndex, 2) = gdbRD.Item("Buzai_1")
			objTarget.Item(intBuzaiIndex, 3) = gdbRD.Item("BuHinban_1").ToString
			objTarget.Item(intBuzaiIndex, 4) = gdbRD.Item("Buzai_2")
			objTarget.Item(intBuzaiIndex, 5) = gdbRD.Item("BuHinban_2").ToString
			objTarget.Item(intBuzaiIndex, 6) = gdbRD.Item("Buzai_3")
			objTarget.Item(intBuzaiIndex, 7) = gdbRD.Item("BuHinban_3").ToString
			objTarget.Item(intBuzaiIndex, 8) = gdbRD.Item("Buzai_4")
			objTarget.Item(intBuzaiIndex, 9) = gdbRD.Item("BuHinban_4").ToString
			' Buzai_GF is converted with CIntSafty, while the hinbans are copied as text through
			' ToString.
			objTarget.Item(intBuzaiIndex, 10) = CIntSafty(gdbRD.Item("Buzai_GF").ToString)
			intBuzaiIndex = intBuzaiIndex + 1
		Loop 
		gdbRD.Close()
		
		ReadBuzaiDataYuatu = True
		On Error GoTo 0
		
	End Function
	
	''' <summary>
	''' This reads tblBuzaiQhi24 into 15 columns: the IDs, the Q0, QY and Q1 values as text, then
	''' five Buzai/BuHinban pairs. It adds every record, in BuzaiID order.
	''' </summary>
	Public Function ReadBuzaiDataQhi24(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
		Dim j As Short
		ReadBuzaiDataQhi24 = False
		
		'Buzaiデータの取得
		objTarget.Rows.Count = 1
		j = 1
		' データの取得
		gcmd.CommandText = "select * from tblBuzaiQhi24 order by BuzaiID"
		gdbRD = gcmd.ExecuteReader
		Do While gdbRD.Read
			objTarget.Rows.Add()
			objTarget.Item(j, 0) = gdbRD.Item("HontID")
			objTarget.Item(j, 1) = gdbRD.Item("BuzaiID")
			objTarget.Item(j, 2) = gdbRD.Item("Q0").ToString
			objTarget.Item(j, 3) = gdbRD.Item("QY").ToString
			objTarget.Item(j, 4) = gdbRD.Item("Q1").ToString
			objTarget.Item(j, 5) = gdbRD.Item("Buzai_1")
			objTarget.Item(j, 6) = gdbRD.Item("BuHinban_1").ToString
			objTarget.Item(j, 7) = gdbRD.Item("Buzai_2")
			objTarget.Item(j, 8) = gdbRD.Item("BuHinban_2").ToString
			objTarget.Item(j, 9) = gdbRD.Item("Buzai_3")
			objTarget.Item(j, 10) = gdbRD.Item("BuHinban_3").ToString
			objTarget.Item(j, 11) = gdbRD.Item("Buzai_4")
			objTarget.Item(j, 12) = gdbRD.Item("BuHinban_4").ToString
			objTarget.Item(j, 13) = gdbRD.Item("Buzai_5")
			objTarget.Item(j, 14) = gdbRD.Item("BuHinban_5").ToString
			j = j + 1
		Loop 
		' Closing the reader is needed because gcmd and gdbRD are shared with the other readers.
		gdbRD.Close()
		
		ReadBuzaiDataQhi24 = True
		On Error GoTo 0
		
	End Function
	
End Module
