' Validates and commits the current plan before the selection screen is left, and returns True
' only when every step completes. It first requires a plan. It may stop at the diaKyokuChk dialog
' when flexOther rows are unfilled, and it lets the user cancel at each failed ventilation-count,
' airflow or per-room judgement. It then writes judgement flags, a group note and the duct setting
' to tblBukken, calls UpdateKikiBaseFlg and UpdateRoomDataSen, and copies hinbans from flexSelect
' and flexOther into existing tblZukei rows. When gintHanreiLabel_Chk is 1, it compares both grids
' with their Org copies and deletes legend labels if any room's equipment changed.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
	
	'　画面選択前処理
	Function ProcessPageOutSelect() As Boolean
		
		' The result stays False on every early exit, so callers see False on a cancel, on a
		' return to flexOther, or on an UpdateRoomDataSen failure.
		ProcessPageOutSelect = False
		
		If L_W.PlanNo = 0 Or L_W.PlanName = "" Then
			MsgBox("プランが設定されていません。" & vbCrLf & "プランを設定して下さい。", MsgBoxStyle.Exclamation, "ﾃﾞｰﾀ登録")
			Exit Function
		End If
		
		Dim Row As Short
		Dim Col As Short
		Dim cnt As Short
		Dim i As Short
		Dim mTpCd As Short
		Dim mSeriesCd As Short
		Dim mTanniCd As Object
		Dim mStr As String
		Dim mstrClassName1 As String
		Dim mstrClassName2 As String
		Dim mstrClassName3 As String
		Dim mintBR_Num As Short
		Dim mlngKariSiteLR As Integer
		Dim maxcnt As Short
		Dim minRow As Short
		Dim strSeriesClassID As String
		Dim mintKariSiteCount As Short
		
		' A row counts only if column 0 or 1 has text and column 6 (the hinban used by the sync
		' loop below) is filled, so blank rows also lower the count. Example: 4 data rows with 3
		' hinbans gives cnt 3 < 4, so the dialog opens.
		cnt = 0
		If optZyouji_1.Enabled = True Then
			For Row = 1 To flexOther.Rows.Count - 1
				If Trim(flexOther.Item(Row, 0)) <> "" Or Trim(flexOther.Item(Row, 1)) <> "" Then
					If Trim(flexOther.Item(Row, 6)) <> "" Then
						cnt = cnt + 1
					End If
				End If
			Next 
			If cnt < flexOther.Rows.Count - 1 Then
				' Cancel aborts, and mintKyokuChk_OK = 1 sends the user back to flexOther with
				' optZyouji_1 checked. Any other answer continues, and the dialog is disposed on
				' every path.
				If diaKyokuChk.ShowDialog() = DialogResult.Cancel Then
					diaKyokuChk.Dispose()
					Exit Function
				End If
				If diaKyokuChk.mintKyokuChk_OK = 1 Then
					diaKyokuChk.Dispose()
					optZyouji_1.Checked = True
					flexOther.Focus()
					Exit Function
				End If
				diaKyokuChk.Dispose()
			End If
		End If
		
		Dim mintJudg_Sw As Short
		Dim mintJudg_SwQ As Short
		' mintJudg_Sw and mintJudg_SwQ record whether any failure was seen. They are saved later
		' even when the user clicks OK past every warning.
		mintJudg_Sw = 0
		
		'換気回数
		For Row = 1 To gintMaxAreaNo
			' Area_Data is zero-based, hence Row - 1. One message is shown per failing area, and
			' Cancel on any of them stops the whole process.
			If Area_Data(Row - 1).Kekka_Kaisu = 1 Then
				mintJudg_Sw = 1
				If MsgBox("換気回数が不適合です。" & vbCrLf & "　ご確認下さい。(共用" & CStr(Row) & ")", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel, "ﾃﾞｰﾀ登録") = MsgBoxResult.Cancel Then
					Exit Function
				End If
			End If
		Next 
		
		mintJudg_SwQ = 0
		
		'風量
		For Row = 1 To gintMaxAreaNo
			If Area_Data(Row - 1).Kekka_Kanki = 1 Then
				mintJudg_SwQ = 1
				If MsgBox("風量が不適合です。" & vbCrLf & "　ご確認下さい。(共用" & CStr(Row) & ")", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel, "ﾃﾞｰﾀ登録") = MsgBoxResult.Cancel Then
					Exit Function
				End If
			End If
		Next 
		
		'↓↓0226　追加
		For Row = 3 To flexSelect.Rows.Count - 1
			If flexSelect.Item(Row, 0) = "個別" Then
				If flexSelect.Item(Row, 19) = "不適合" Then
					mintJudg_SwQ = 1
					If MsgBox("換気風量判定が「不適合」となる「個別」の部屋があります。" & vbCrLf & "　ご確認下さい。(個別)", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel, "ﾃﾞｰﾀ登録") = MsgBoxResult.Cancel Then
						Exit Function
					End If
				End If
			End If
		Next 
		'↑↑
		
		Dim mintCHanged As Short
		' Worked cases: Pre 0 and group 1 means no change; Pre 0 and group 2 is a change without
		' setting PlanFlg; Pre 2 and group 1 is a change and sets PlanFlg to "chg".
		mintCHanged = 0
		If L_W.PlanGroupNoPre = 0 Then
			If L_W.PlanGroupNo = 1 Then
				mintCHanged = 0
			Else
				mintCHanged = 1
			End If
		Else
			If L_W.PlanGroupNoPre <> L_W.PlanGroupNo Then
				L_W.PlanFlg = "chg"
				mintCHanged = 1
			End If
		End If
		
		' Runs for any group above 1 and when returning from such a group to 1. It must run before
		' PlanGroupNoPre is overwritten on the next line.
		If L_W.PlanGroupNo > 1 Or (L_W.PlanGroupNo = 1 And L_W.PlanGroupNoPre > 1) Then
			Call SetSankouOutLocal()
		End If
		L_W.PlanGroupNoPre = L_W.PlanGroupNo
		
		If mintCHanged = 1 Then
			Dim mstrKenzaiNote As String
			mstrKenzaiNote = ""
			' Group 1 reads the master over the PES connection and any other group over the SP
			' connection. Only the first row by RecNo supplies KenzaiNote.
			If L_W.PlanGroupNo = 1 Then
				gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
			Else
				gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
			End If
			gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
			gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
			Do Until gdbRDMstHinAuto.Read = False
				mstrKenzaiNote = Trim(gdbRDMstHinAuto.Item("KenzaiNote").ToString)
				Exit Do
			Loop 
			gdbRDMstHinAuto.Close()
			' An empty note leaves the stored note alone. The UPDATE has no WHERE clause, so every
			' tblBukken row receives the note, with quotes doubled for SQL and errors ignored.
			If Trim(mstrKenzaiNote) <> "" Then
				On Error Resume Next
				gcmd.CommandText = "UPDATE tblBukken set KenzaiNote='" & Replace(mstrKenzaiNote, "'", "''") & "'"
				gcmd.ExecuteNonQuery()
				On Error GoTo 0
			End If
		End If
		
		On Error Resume Next
		gcmd.CommandText = "UPDATE tblBukken set Judge_Sw=" & mintJudg_Sw & " , Judge_SwQ=" & mintJudg_SwQ
		gcmd.ExecuteNonQuery()
		On Error GoTo 0
		
		Call UpdateKikiBaseFlg(L_W.PlanGroupNo, L_W.PlanNo)
		
		' A False here ends the process after the tblBukken writes above have already been made.
		If UpdateRoomDataSen() = False Then
			Exit Function
		End If
		
		Dim intRow As Short
		Dim strHinban As String
		Dim strHinban_Exist As String
		Dim intKikiType As Short
		Dim lngRoomID As Integer
		Dim intRoomIDSub As Short
		Dim intZumenType As Short
		Dim intZumenID As Short
		
		intRow = 0
		strHinban = ""
		strHinban_Exist = ""
		intKikiType = 0
		lngRoomID = 0
		intRoomIDSub = 0
		intZumenType = 0
		intZumenID = 0
		' For each row, the first matching tblZukei row supplies the stored hinban, and the grid
		' value goes through GetHinban_P before comparing. The row is updated only when a stored
		' hinban exists and differs, so no tblZukei rows are inserted here.
		For intRow = 3 To flexSelect.Rows.Count - 1
			strHinban = Trim(flexSelect.Item(intRow, 23))
			lngRoomID = CLngSafty(flexSelect.Item(intRow, 10))
			intRoomIDSub = CIntSafty(flexSelect.Item(intRow, 41))
			intZumenID = CIntSafty(flexSelect.Item(intRow, 36))
			
			intKikiType = 1
			strHinban_Exist = ""
			gcmd.CommandText = "Select * from tblZukei WHERE ZumenID=" & intZumenID & " AND ZumenType=1 AND RoomID=" & lngRoomID & " AND RoomIDSub=" & intRoomIDSub & " AND KikiType=" & intKikiType
			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
			Else
				Do Until gdbRD.Read = False
					strHinban_Exist = Trim(gdbRD.Item("Hinban").ToString)
					Exit Do
				Loop 
			End If
			gdbRD.Close()
			strHinban = GetHinban_P(strHinban)
			If strHinban_Exist <> "" Then
				If strHinban_Exist <> strHinban Then
					gcmd.CommandText = "UPDATE tblZukei SET Hinban='" & Replace(strHinban, "'", "''") & "' WHERE ZumenID=" & intZumenID & " AND RoomID=" & lngRoomID & " AND RoomIDSub=" & intRoomIDSub & " AND KikiType=" & intKikiType
					gcmd.ExecuteNonQuery()
				End If
			End If
			
		Next 
		
		' Same sync for flexOther with KikiType 2, matched on room (column 15) and sub-room
		' (column 24) only.
		For intRow = 1 To flexOther.Rows.Count - 1
			strHinban = Trim(flexOther.Item(intRow, 6))
			lngRoomID = CLngSafty(flexOther.Item(intRow, 15))
			intRoomIDSub = CIntSafty(flexOther.Item(intRow, 24))
			intZumenID = 9
			
			intKikiType = 2
			strHinban_Exist = ""
			gcmd.CommandText = "Select * from tblZukei WHERE RoomID=" & lngRoomID & " AND RoomIDSub=" & intRoomIDSub & " AND ZumenType=1 AND KikiType=" & intKikiType
			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
			Else
				Do Until gdbRD.Read = False
					strHinban_Exist = Trim(gdbRD.Item("Hinban").ToString)
					Exit Do
				Loop 
			End If
			gdbRD.Close()
			strHinban = GetHinban_P(strHinban)
			If strHinban_Exist <> "" Then
				If strHinban_Exist <> strHinban Then
					gcmd.CommandText = "UPDATE tblZukei SET Hinban='" & Replace(strHinban, "'", "''") & "' WHERE RoomID=" & lngRoomID & " AND RoomIDSub=" & intRoomIDSub & " AND KikiType=" & intKikiType
					gcmd.ExecuteNonQuery()
				End If
			End If
		Next 
		
		Dim mintDuctRASA As Short
		Dim mintDuctRASA_Bef As Short
		mintDuctRASA = 1
		' DuctRASA is 0 when optRASA_0 is checked and 1 otherwise, and write errors are ignored.
		If optRASA_0.Checked = True Then
			mintDuctRASA = 0
		Else
			mintDuctRASA = 1
		End If
		On Error Resume Next
		gcmd.CommandText = "UPDATE tblBukken set DuctRASA=" & mintDuctRASA
		gcmd.ExecuteNonQuery()
		On Error GoTo 0
		
		' mintSugges_Kikichange becomes 1 at the first difference found. Each later loop then
		' stops after its first row.
		If gintHanreiLabel_Chk = 1 Then
			
			Dim mintSugges_Kikichange As Short
			Dim mintJSON As Short
			Dim mintJSON_i As Short
			Dim mintOrgExist As Short
			Dim mintJSON_RoomID As Short
			Dim mintJSON_RoomIDSub As Short
			Dim mstrHINBAN As String
			Dim mintHANREIFLG As Short
			Dim mintHANREIFLG_Org As Short
			
			mintSugges_Kikichange = 0
			mintJSON = 0
			mintJSON_i = 0
			mintOrgExist = 0
			mstrHINBAN = ""
			mintJSON_RoomID = 0
			mintJSON_RoomIDSub = 0
			mintHANREIFLG = 0
			mintHANREIFLG_Org = 0
			
			'★個別()
			For mintJSON = 3 To flexSelect.Rows.Count - 1
				
				' Each current row is matched to the Org row with the same room (column 10) and
				' sub-room (column 41). A differing hinban (column 23) or flag (column 50), or no
				' match at all, counts as a change.
				mintJSON_RoomID = CIntSafty(flexSelect.Item(mintJSON, 10))
				mintJSON_RoomIDSub = CIntSafty(flexSelect.Item(mintJSON, 41))
				mstrHINBAN = Trim(flexSelect.Item(mintJSON, 23))
				mintHANREIFLG = CIntSafty(flexSelect.Item(mintJSON, 50))
				
				' A "#" hinban in the current grid is treated as empty.
				If mstrHINBAN = "#" Then
					mstrHINBAN = ""
				End If
				
				mintOrgExist = 0
				
				For mintJSON_i = 3 To flexSelectOrg.Rows.Count - 1
					
					If CIntSafty(flexSelectOrg.Item(mintJSON_i, 10)) = mintJSON_RoomID Then
						If CIntSafty(flexSelectOrg.Item(mintJSON_i, 41)) = mintJSON_RoomIDSub Then
							If Trim(flexSelectOrg.Item(mintJSON_i, 23)) <> mstrHINBAN Then
								mintSugges_Kikichange = 1
							End If
							If CIntSafty(flexSelectOrg.Item(mintJSON_i, 50)) <> mintHANREIFLG Then
								mintSugges_Kikichange = 1
							End If
							mintOrgExist = 1
							Exit For
						End If
					End If
				Next 
				If mintOrgExist = 0 Then
					mintSugges_Kikichange = 1
				End If
				If mintSugges_Kikichange = 1 Then Exit For
			Next 
			
			'→品番ない、機器ある
			For mintJSON = 3 To flexSelectOrg.Rows.Count - 1
				
				' Reverse pass: an Org room missing from the current grid means equipment was
				' removed.
				mintJSON_RoomID = CIntSafty(flexSelectOrg.Item(mintJSON, 10))
				mintJSON_RoomIDSub = CIntSafty(flexSelectOrg.Item(mintJSON, 41))
				
				mintOrgExist = 0
				
				For mintJSON_i = 3 To flexSelect.Rows.Count - 1
					
					If CIntSafty(flexSelect.Item(mintJSON_i, 10)) = mintJSON_RoomID Then
						If CIntSafty(flexSelect.Item(mintJSON_i, 41)) = mintJSON_RoomIDSub Then
							mintOrgExist = 1
							Exit For
						End If
					End If
				Next 
				If mintOrgExist = 0 Then
					mintSugges_Kikichange = 1
				End If
				If mintSugges_Kikichange = 1 Then Exit For
			Next 
			
			'★その他
			For mintJSON = 1 To flexOther.Rows.Count - 1
				
				' Same check for flexOther, keyed on columns 15 and 24 and comparing only the
				' hinban in column 6.
				mintJSON_RoomID = CIntSafty(flexOther.Item(mintJSON, 15))
				mintJSON_RoomIDSub = CIntSafty(flexOther.Item(mintJSON, 24))
				mstrHINBAN = Trim(flexOther.Item(mintJSON, 6))
				If mstrHINBAN = "#" Then
					mstrHINBAN = ""
				End If
				
				mintOrgExist = 0
				
				For mintJSON_i = 1 To flexOtherOrg.Rows.Count - 1
					
					If CIntSafty(flexOtherOrg.Item(mintJSON_i, 15)) = mintJSON_RoomID Then
						If CIntSafty(flexOtherOrg.Item(mintJSON_i, 24)) = mintJSON_RoomIDSub Then
							If Trim(flexOtherOrg.Item(mintJSON_i, 6)) <> mstrHINBAN Then
								mintSugges_Kikichange = 1
							End If
							mintOrgExist = 1
							Exit For
						End If
					End If
				Next 
				If mintOrgExist = 0 Then
					mintSugges_Kikichange = 1
				End If
				If mintSugges_Kikichange = 1 Then Exit For
			Next 
			
			'→品番ない、機器ある
			For mintJSON = 1 To flexOtherOrg.Rows.Count - 1
				
				mintJSON_RoomID = CIntSafty(flexOtherOrg.Item(mintJSON, 15))
				mintJSON_RoomIDSub = CIntSafty(flexOtherOrg.Item(mintJSON, 24))
				
				mintOrgExist = 0
				
				For mintJSON_i = 1 To flexOther.Rows.Count - 1
					
					If CIntSafty(flexOther.Item(mintJSON_i, 15)) = mintJSON_RoomID Then
						If CIntSafty(flexOther.Item(mintJSON_i, 24)) = mintJSON_RoomIDSub Then
							mintOrgExist = 1
							Exit For
						End If
					End If
				Next 
				If mintOrgExist = 0 Then
					mintSugges_Kikichange = 1
				End If
				If mintSugges_Kikichange = 1 Then Exit For
			Next 
			
			If mintSugges_Kikichange = 1 Then
				Dim mstrMsg As String
				mstrMsg = ""
				mstrMsg = "機器の情報が変更されています。" & vbCrLf & "　（品番の追加、変更、削除 または 風量設定の変更あり）" & vbCrLf & vbCrLf & "申請用/客先用プラン図の凡例ラベルを削除します。"
				MsgBox(mstrMsg, MsgBoxStyle.Information, "凡例ラベル削除の確認")
				' Removes only legend labels, meaning rows of drawing types 1 and 2 with GroopNo
				' from 1 to 399. The user is told to recreate them on the plan drawing screen.
				gcmd.CommandText = "DELETE * from tblZukei WHERE (ZumenType=1 OR ZumenType=2) AND (GroopNo>0 and GroopNo<400)"
				gcmd.ExecuteNonQuery()
				MsgBox("凡例ラベルが削除されました。" & vbCrLf & "申請用/客先用プラン図画面で" & " 凡例ラベルを作成してください。", MsgBoxStyle.Information, "凡例ラベル削除の確認")
			End If
		End If
		
		ProcessPageOutSelect = True
		
	End Function
	
End Class
