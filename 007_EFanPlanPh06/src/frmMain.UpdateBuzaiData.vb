' Writes every data row of a parts grid into the tblBuzaiD table, after first flagging ring-plate
' rows. A first pass finds rows whose symbol in column 4 is A, a, G or H and whose column 19 is
' still 0, asks GetRingPlate for a part number, and records the outcome in column 19. The table is
' then emptied, and for each grid row from 1 upward a record keyed by column 2 is created if
' missing and filled by one UPDATE built from that row's cells. All database work goes through the
' shared command gcmd and reader gdbRD.
Option Strict Off
Option Explicit On
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
	Public Function UpdateBuzaiData(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
		Dim rtn As Boolean
		
		Dim dbTableName As String
		Dim strJisaCode As String
		Dim intPtnID As Short
		Dim strRoomName As String
		
		Dim rowpos As Short
		Dim bExistflg As Boolean
		Dim RingHinban As String
		
        '//コントロールからBuzaiD情報取得
		dbTableName = "tblBuzaiD"
		
		strJisaCode = ""
		bExistflg = False '存在フラグ初期化
		
		RingHinban = ""
		
		
		'リングプレートならN1追加部材データへ反映
		'ADD START　2003/04/16
		For rowpos = 1 To objTarget.Rows.Count - 1
			' The comparisons are case-sensitive, so lowercase a is accepted but lowercase g and h
			' are not.
			If (objTarget(rowpos, 4) = "A" Or objTarget(rowpos, 4) = "a" Or objTarget(rowpos, 4) = "G" Or objTarget(rowpos, 4) = "H") Then
				'2003/10
				If objTarget(rowpos, 19) = 0 Then
					' Column 19 works as a ring-plate flag: 0 means not yet checked, 1 means a
					' part number was found, and 9 means none was found. Because only rows at 0
					' are checked, a row that is already marked keeps its flag on later calls.
					RingHinban = GetRingPlate(objTarget(rowpos, BuzaiIndex.Hinban))
					If Trim(RingHinban) <> "" Then
						objTarget(rowpos, 19) = 1
					Else
						objTarget(rowpos, 19) = 9
					End If
				End If
			End If
		Next 
		'ADD END　
		
		
		'部材DのBulkデータ取得→テーブル更新
		gcmd.Parameters.Clear()
		' There is no WHERE clause, so every record is removed and the table ends up holding
		' exactly the current grid rows. Rows deleted from the grid do not survive.
		gcmd.CommandText = "DELETE from " & dbTableName
		gcmd.ExecuteNonQuery()
		' The result starts as True and is cleared only when an UPDATE fails.
		rtn = True
		For rowpos = 1 To objTarget.Rows.Count - 1
			
			' Column 2 holds the BuzaiID. It is converted to Short, so values outside -32768 to
			' 32767 or non-numeric cells raise an error here.
			intPtnID = objTarget(rowpos, 2)
			
			gcmd.CommandText = "select * from " & dbTableName & " WHERE BuzaiID=" & intPtnID & " order by BuzaiID"
			gdbRD = gcmd.ExecuteReader
			' The table was emptied just above, so a record is found only when the same BuzaiID
			' appeared in an earlier grid row. That later row's UPDATE then overwrites the earlier
			' values.
			bExistflg = gdbRD.HasRows
			' The reader is closed before gcmd runs its next statement.
			gdbRD.Close()
			If bExistflg = False Then
				'レコードが存在しない場合
				
				gcmd.CommandText = "INSERT INTO " & dbTableName & " (BuzaiID) values(" & intPtnID & ")"
				gcmd.ExecuteNonQuery()
				
			End If
			
			'部材テーブル PC計画情報追加
			gcmd.CommandText = "UPDATE " & dbTableName & " SET ZumenID=" & objTarget(rowpos, 0)
			gcmd.CommandText = gcmd.CommandText & " ,HontID=" & objTarget(rowpos, 1)
			' Text cells have single quotes doubled so they stay inside the SQL literal. Prefixing
			' "" turns an empty cell into an empty string.
			gcmd.CommandText = gcmd.CommandText & " ,Hinban='" & Replace("" & objTarget(rowpos, 3), "'", "''") & "'"
			gcmd.CommandText = gcmd.CommandText & " ,Kigou='" & Replace("" & objTarget(rowpos, 4), "'", "''") & "'"
			gcmd.CommandText = gcmd.CommandText & " ,Syu='" & Replace("" & objTarget(rowpos, 5), "'", "''") & "'"
			gcmd.CommandText = gcmd.CommandText & " ,Name='" & Replace("" & objTarget(rowpos, 6), "'", "''") & "'"
			gcmd.CommandText = gcmd.CommandText & " ,P1=" & CStr(CSngSafty(objTarget(rowpos, BuzaiIndex.P1))) & ""
			' The grid value is divided by 1000, so 150 becomes 0.15.
			gcmd.CommandText = gcmd.CommandText & " ,Dsize=" & CStr(CSngSafty(objTarget(rowpos, BuzaiIndex.Dsize)) / 1000.0F) & "" 'm表示
			gcmd.CommandText = gcmd.CommandText & " ,Dlen=" & CStr(CSngSafty(objTarget(rowpos, BuzaiIndex.Dlen))) & ""
			gcmd.CommandText = gcmd.CommandText & " ,Dpos=" & CStr(CIntSafty(objTarget(rowpos, BuzaiIndex.Dpos))) & ""
			gcmd.CommandText = gcmd.CommandText & " ,Mas=" & CStr(CSngSafty(objTarget(rowpos, BuzaiIndex.Mas))) & ""
			gcmd.CommandText = gcmd.CommandText & " ,FloorName='" & Replace("" & objTarget(rowpos, 12), "'", "''") & "'"
			strRoomName = objTarget(rowpos, 13)
			strRoomName = Replace(strRoomName, "'", "''")
            gcmd.CommandText = gcmd.CommandText & " ,RoomName='" & strRoomName & "'" 'ADD 2003/4/19 For Replace
			gcmd.CommandText = gcmd.CommandText & " ,RoomID=" & CStr(CSngSafty(objTarget(rowpos, BuzaiIndex.RoomID))) & ""
			gcmd.CommandText = gcmd.CommandText & " ,Dsyu='" & Replace("" & objTarget(rowpos, 15), "'", "''") & "'"
			gcmd.CommandText = gcmd.CommandText & " ,Dp1=" & CStr(CSngSafty(objTarget(rowpos, BuzaiIndex.Dp1))) & ""
			gcmd.CommandText = gcmd.CommandText & " ,DlenZ=" & CStr(CSngSafty(objTarget(rowpos, BuzaiIndex.DlenZ))) & ""
			gcmd.CommandText = gcmd.CommandText & " ,DposZ=" & CStr(CIntSafty(objTarget(rowpos, BuzaiIndex.DposZ))) & ""
			gcmd.CommandText = gcmd.CommandText & " ,Ring_Sw=" & CStr(CIntSafty(objTarget(rowpos, BuzaiIndex.Ring_Sw))) & ""
			gcmd.CommandText = gcmd.CommandText & " ,FloorID=" & CStr(CIntSafty(objTarget(rowpos, BuzaiIndex.FloorID))) & ""
			gcmd.CommandText = gcmd.CommandText & " ,PaipeSw_Flg=" & CStr(CIntSafty(objTarget(rowpos, BuzaiIndex.PaipeSw_Flg))) & "" 'ADD 2003/4/19
			gcmd.CommandText = gcmd.CommandText & " ,PaipeDpos_Flg=" & CStr(CIntSafty(objTarget(rowpos, BuzaiIndex.PaipeDpos_Flg))) & "" 'ADD 2003/4/19
			gcmd.CommandText = gcmd.CommandText & " ,IAQ_SW=" & CStr(CIntSafty(objTarget(rowpos, BuzaiIndex.IAQ_SW))) & "" 'ADD 2003/10/31
			gcmd.CommandText = gcmd.CommandText & " ,AreaNo=" & CStr(CIntSafty(objTarget(rowpos, BuzaiIndex.AreaNo))) & "" 'ADD 2003/4/19
			gcmd.CommandText = gcmd.CommandText & " ,ApplyKbn=" & CStr(CIntSafty(objTarget(rowpos, BuzaiIndex.ApplyKbn))) & "" 'ADD 2003/4/19
			' The SW and LV part numbers are trimmed of surrounding spaces before quoting.
			gcmd.CommandText = gcmd.CommandText & " ,SWHinban='" & Replace(Trim(objTarget(rowpos, 26)), "'", "''") & "'"
			gcmd.CommandText = gcmd.CommandText & " ,LVHinban='" & Replace(Trim(objTarget(rowpos, 27)), "'", "''") & "'"
			gcmd.CommandText = gcmd.CommandText & " ,Qcheck_G=" & CStr(CIntSafty(objTarget(rowpos, BuzaiIndex.Qcheck_G))) & "" 
			gcmd.CommandText = gcmd.CommandText & " ,Qcheck_H=" & CStr(CIntSafty(objTarget(rowpos, BuzaiIndex.Qcheck_H))) & "" 
			'2003/10/21
			gcmd.CommandText = gcmd.CommandText & " ,zetaRA=" & CStr(CSngSafty(objTarget(rowpos, BuzaiIndex.zetaRA))) & "" 
			gcmd.CommandText = gcmd.CommandText & " ,zetaSA=" & CStr(CSngSafty(objTarget(rowpos, BuzaiIndex.zetaSA))) & "" 
			gcmd.CommandText = gcmd.CommandText & " ,DsizeW=" & CStr(CSngSafty(objTarget(rowpos, BuzaiIndex.DsizeW)) / 1000.0F) & "" 'm表示
			gcmd.CommandText = gcmd.CommandText & " ,DsizeH=" & CStr(CSngSafty(objTarget(rowpos, BuzaiIndex.DsizeH)) / 1000.0F) & "" 'm表示
			
			gcmd.CommandText = gcmd.CommandText & " WHERE BuzaiID=" & objTarget(rowpos, 2)
			
			' A failed UPDATE leaves that record with only its BuzaiID; the loop goes on to the
			' next row and the function returns False.
			Try 
				gcmd.ExecuteNonQuery()
			Catch e As Exception
				rtn = False
			End Try
			
		Next 
		
		' True when every row is updated; errors from the DELETE or INSERT are not caught and
		' reach the caller instead.
		UpdateBuzaiData = rtn
		
	End Function
End Class
