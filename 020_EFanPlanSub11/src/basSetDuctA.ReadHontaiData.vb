' Loads every record of tblHinbanD, in HontID order, into the given C1FlexGrid, one grid row per
' record, turning codes into display labels and null columns into defaults. For each record a
' nested query on the master table tbl_Hontai, matched by part number, supplies the flag in column
' 29. That flag, together with GetKikiFlg_N and the basKikiFlg_N checks, decides the category
' label in column 2 and the rotation value in column 30. The main reader gdbRD stays open while
' gcmdMst runs its lookup for each row. The largest HontID seen is tracked in mintStartHontaiID
' and copied to mintHontaiID at the end.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Module basSetDuctA
	
	''' <summary>
	''' Returns True once all records are loaded. On any error it returns False, closes the main
	''' reader if it is open and shows the error text.
	''' </summary>
	Function ReadHontaiData(ByRef objTarget As C1FlexGrid) As Boolean
		
		
		Dim stDataFormat As Object
		Dim MaxCount As Short
		
		Dim KikiFlg As Integer
		
		
		On Error GoTo ErrorHandler
		
		ReadHontaiData = False
		
		' Keeps only row 0, so data rows start at index 1. After the first Rows.Add the count is
		' 2, and the new row's index equals MaxCount = 1.
		objTarget.Rows.Count = 1
		
		MaxCount = 1
		
		GOTO_Start: 
		gcmd.CommandText = "select * from tblHinbanD order by HontID"
		
		gdbRD = gcmd.ExecuteReader
		
		MaxCount = 1
		
		Do While gdbRD.Read
			
			objTarget.Rows.Add()
			
			objTarget.Item(CInt(MaxCount), 0) = gdbRD.Item("ZumenID")
			objTarget.Item(CInt(MaxCount), 1) = gdbRD.Item("Hinban")
			
			' Column 2 label from Syu: null or any value other than 1 or 2 gives 共用, 1 gives 個別,
			' and 2 gives 局所 unless one of the three flag checks below turns it into 空調.
			If IsDBNull(gdbRD.Item("Syu")) Then
				objTarget.Item(CInt(MaxCount), 2) = "共用"
			Else
				If gdbRD.Item("Syu") = 1 Then
					objTarget.Item(CInt(MaxCount), 2) = "個別"
				ElseIf gdbRD.Item("Syu") = 2 Then 
					objTarget.Item(CInt(MaxCount), 2) = "局所"
					' Each of the three checks reads the flag again and only ever overwrites the
					' label with 空調, so any single match is enough.
					KikiFlg = GetKikiFlg_N(gdbRD.Item("Hinban"))
					
					If basKikiFlg_N.IsAir(KikiFlg) = 1 Then
						objTarget.Item(CInt(MaxCount), 2) = "空調"
					End If
					
					'add start 2005/03/28
					KikiFlg = GetKikiFlg_N(gdbRD.Item("Hinban"))
					
					If basKikiFlg_N.IsPAC(KikiFlg) = 1 Then
						objTarget.Item(CInt(MaxCount), 2) = "空調"
					End If
					'add end
					
					'add start 2008/01/21
					KikiFlg = GetKikiFlg_N(gdbRD.Item("Hinban"))
					
					If basKikiFlg_N.IsAirRAC(KikiFlg) = 1 Then
						objTarget.Item(CInt(MaxCount), 2) = "空調"
					End If
					'add end
					
				Else
					objTarget.Item(CInt(MaxCount), 2) = "共用"
				End If
			End If
			
			' Stored size is scaled by 1000, e.g. 0.15 becomes 150.
			objTarget.Item(CInt(MaxCount), 3) = gdbRD.Item("Dsize") * 1000
			objTarget.Item(CInt(MaxCount), 7) = gdbRD.Item("HontID")
			objTarget.Item(CInt(MaxCount), 8) = gdbRD.Item("BuzaiID")
			objTarget.Item(CInt(MaxCount), 9) = gdbRD.Item("Kobetu")
			'UPGRADE_WARNING: オブジェクト objTarget.Item() の既定プロパティが変更されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
			objTarget.Item(CInt(MaxCount), 10) = gdbRD.Item("KikiType")
			If Not IsDBNull(gdbRD.Item("TypeName")) Then
				objTarget.Item(CInt(MaxCount), 11) = gdbRD.Item("TypeName")
			End If
			
			objTarget.Item(CInt(MaxCount), 12) = gdbRD.Item("RAQ1")
			objTarget.Item(CInt(MaxCount), 13) = gdbRD.Item("RAP1")
			objTarget.Item(CInt(MaxCount), 14) = gdbRD.Item("RASelectNotch")
			objTarget.Item(CInt(MaxCount), 15) = gdbRD.Item("SAQ1")
			objTarget.Item(CInt(MaxCount), 16) = gdbRD.Item("SAP1")
			objTarget.Item(CInt(MaxCount), 17) = gdbRD.Item("SASelectNotch")
			objTarget.Item(CInt(MaxCount), 18) = gdbRD.Item("NotchCnt")
			objTarget.Item(CInt(MaxCount), 19) = gdbRD.Item("NotchType")
			objTarget.Item(CInt(MaxCount), 20) = gdbRD.Item("SelectNotch")
			
			If IsDBNull(gdbRD.Item("Opt")) Then
				objTarget.Item(CInt(MaxCount), 21) = ""
			Else
				objTarget.Item(CInt(MaxCount), 21) = gdbRD.Item("Opt")
			End If
			
			' Null deviations become 0, while the null text columns around them become empty
			' strings.
			If IsDBNull(gdbRD.Item("RAQDev")) Then
				objTarget.Item(CInt(MaxCount), 22) = 0
			Else
				objTarget.Item(CInt(MaxCount), 22) = gdbRD.Item("RAQdev")
			End If
			
			If IsDBNull(gdbRD.Item("SAQDev")) Then
				objTarget.Item(CInt(MaxCount), 23) = 0
			Else
				objTarget.Item(CInt(MaxCount), 23) = gdbRD.Item("SAQdev")
			End If


			
			If IsDBNull(gdbRD.Item("Filter1")) Then
				objTarget.Item(CInt(MaxCount), 24) = ""
			Else
				objTarget.Item(CInt(MaxCount), 24) = gdbRD.Item("Filter1")
			End If
			
			If IsDBNull(gdbRD.Item("Filter2")) Then
				objTarget.Item(CInt(MaxCount), 25) = ""
			Else
				objTarget.Item(CInt(MaxCount), 25) = gdbRD.Item("Filter2")
			End If
			
			If IsDBNull(gdbRD.Item("BR1")) Then
				objTarget.Item(CInt(MaxCount), 26) = ""
			Else
				objTarget.Item(CInt(MaxCount), 26) = gdbRD.Item("BR1")
			End If
			
			If IsDBNull(gdbRD.Item("BR2")) Then
				objTarget.Item(CInt(MaxCount), 27) = ""
			Else
				objTarget.Item(CInt(MaxCount), 27) = gdbRD.Item("BR2")
			End If
			
			' mintStartHontaiID is never reset in this function, so a larger value from an earlier
			' call survives. For example, a prior 12 with records 3 and 7 stays 12.
			If mintStartHontaiID < gdbRD.Item("HontID") Then
				mintStartHontaiID = gdbRD.Item("HontID")
			End If
			
			' Reached only while every HontID so far is zero or less; the grid row index is then
			' used instead, e.g. 1 for the first record.
			If mintStartHontaiID = 0 Then
				mintStartHontaiID = MaxCount
			End If
			
			
			
			' TypeFlg 0 means column 28 is derived from KikiType. Codes 5, 16 and 17 fold to 5; 6
			' and 18 to 6; 3 and 4 to 4; 10 and 19 to 10; any other code is copied unchanged. A
			' nonzero TypeFlg is copied as is.
			If CDbl(gdbRD.Item("TypeFlg").ToString) = 0 Then
				'UPGRADE_WARNING: オブジェクト gdbRD.Item() の既定プロパティが変更されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
				stDataFormat = gdbRD.Item("KikiType")
				If stDataFormat = 5 Or stDataFormat = 16 Or stDataFormat = 17 Then
					objTarget.Item(CInt(MaxCount), 28) = 5
				ElseIf stDataFormat = 6 Or stDataFormat = 18 Then 
					objTarget.Item(CInt(MaxCount), 28) = 6
				ElseIf stDataFormat = 3 Or stDataFormat = 4 Then 
					objTarget.Item(CInt(MaxCount), 28) = 4
				ElseIf stDataFormat = 10 Or stDataFormat = 19 Then 
					objTarget.Item(CInt(MaxCount), 28) = 10
				Else
					'UPGRADE_WARNING: オブジェクト gdbRD.Item() の既定プロパティが変更されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
					objTarget.Item(CInt(MaxCount), 28) = gdbRD.Item("KikiType")
				End If
			Else
				objTarget.Item(CInt(MaxCount), 28) = gdbRD.Item("TypeFlg")
			End If
			
			' OpenMstDB runs for every record before gcmdMst is used.
			OpenMstDB()
			
			gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN=?"
			gcmdMst.Parameters.Clear()
			' OleDb binds ? placeholders by position, so only the order of the added parameters
			' matters, not the name.
			gcmdMst.Parameters.AddWithValue("@MainPN", gdbRD.Item("Hinban").ToString)
			
			gdbRDMst = gcmdMst.ExecuteReader
			gcmdMst.Parameters.Clear()
			
			' With no master row, column 29 stays unset and the 空調 override below is skipped.
			If gdbRDMst.HasRows = False Then
				gdbRDMst.Close()
				'チェックする必要なし
				GoTo Limit
			Else
				
				Do While gdbRDMst.Read
					
					objTarget.Item(CInt(MaxCount), 29) = gdbRDMst.Item("KikiFlg_N")
					' Only the first matching master row is used.
					Exit Do
				Loop 
				
			End If
			'標準口径の抽出は、ここまで
			
			gdbRDMst.Close()
			
			
			
			
			' For 空調 rows whose flag passes IsPAC, the master value in column 29 is replaced with
			' the GetKikiFlg_N value.
			If objTarget.Item(CInt(MaxCount), 2) = "空調" Then
				KikiFlg = GetKikiFlg_N(gdbRD.Item("Hinban"))
				'空調機の場合
				'UPGRADE_WARNING: オブジェクト GetKikiFlg_N(gdbRD.Item()) の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
				If basKikiFlg_N.IsPAC(KikiFlg) = 1 Then
					'UPGRADE_WARNING: オブジェクト objTarget.Item(MaxCount,29) の既定プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
					objTarget.Item(CInt(MaxCount), 29) = GetKikiFlg_N(gdbRD.Item("Hinban"))
				End If
				
			End If
			
' Both the lookup path and the no-master-row path join here.
Limit: 
			'回転方向設定
			objTarget.Item(CInt(MaxCount), 30) = gdbRD.Item("Rotation")
			
			'BCFD設定
			objTarget.Item(CInt(MaxCount), 31) = CIntSafty(gdbRD.Item("BCFD").ToString)
			'add end 2010/02/18
			
			KikiFlg = CLngSafty(objTarget.Item(CInt(MaxCount), 29))
			
			' The flag read back from column 29 can relabel any row as 循環, overriding every
			' earlier label.
			If IsSonota(KikiFlg) = 1 Then
				'循環区分を設定いたします。
				objTarget.Item(CInt(MaxCount), 2) = "循環"
				
			End If
			
			' Applies only when the rotation text is 7 bytes long under AnsiLenB.
			If IsQhi_Ten(KikiFlg) = 1 Then
				'回転方向桁数を変換いたします。
				If AnsiLenB(gdbRD.Item("Rotation").ToString) = 7 Then
					'7を70に設定いたします。
					objTarget.Item(CInt(MaxCount), 30) = gdbRD.Item("Rotation") * 10
				End If
			End If
			
			MaxCount = MaxCount + 1
			
		Loop 
		
		gdbRD.Close()
		
		
		' mintHontaiID is left unchanged when no positive ID was found.
		If mintStartHontaiID > 0 Then
			mintHontaiID = mintStartHontaiID
		End If
		
		ReadHontaiData = True
		
		On Error GoTo 0
		Exit Function
		
ErrorHandler: 
		ReadHontaiData = False
		If Not gdbRD Is Nothing AndAlso Not gdbRD.IsClosed Then gdbRD.Close()
		MsgBox(Err.Description)
	End Function
End Module
