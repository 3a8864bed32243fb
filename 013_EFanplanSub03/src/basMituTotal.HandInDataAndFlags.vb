' Checks whether estimate-time data exists in the working database, reads flags from the master
' tables, and builds a PAC system list in a grid. The two existence checks choose tblBuzai or
' tblBuzaiK by L_W.PlanNo. They share the global command gcmd and reader gdbRD, so each query's
' reader is closed before the next query runs. getEstimateFlg and GetPriceCheckFlg open their own
' commands on the master connection and return 0 when nothing matches. GetPACKeitou fills the grid
' in passes: it adds rows from tblHinbanK, enriches them from four further tables, then sorts and
' renumbers them.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Partial Module basMituTotal
	
	'見積時データ有無判定
	Public Function IsHandInData() As Short
		Dim Ret As Short
		
		Ret = 0
		IsHandInData = 0
		
		' A PlanNo below 50 reads tblBuzai and tests Syu; any other plan reads tblBuzaiK and tests
		' RoomID instead.
		If L_W.PlanNo < 50 Then
			gcmd.CommandText = "SELECT * FROM tblBuzai" & " WHERE Syu=101 or Syu=102" & _
								" or Out_Flg=1" & _
								" ORDER BY RoomID"
			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
			Else 
				Do While gdbRD.Read
					' Rows whose Syu is 2 are passed over; the first row with any other Syu gives
					' 1.
					If CIntSafty(gdbRD("Syu").ToString) = 2 Then
					Else 
						Ret = 1
						Exit Do
					End If
				Loop 
			End If 
			gdbRD.Close()
		Else 
			gcmd.CommandText = "SELECT * FROM tblBuzaiK" & " WHERE Syu=101 or Syu=102" & _
								" or Out_Flg=1" & _
								" ORDER BY RoomID"
			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
			Else 
				Do While gdbRD.Read
					' Only RoomIDs 400–499 or below 300 count, so a row with RoomID 350 is ignored
					' while 420 gives 1.
					If (CIntSafty(gdbRD("RoomID").ToString) >= 400 And  CIntSafty(gdbRD("RoomID").ToString) < 500) Then
						Ret = 1
						Exit Do
					ElseIf CIntSafty(gdbRD("RoomID").ToString) < 300 Then 
						'見積時に床ころのデータがある場合、戻り値「1」
						Ret = 1
						Exit Do
					End If 
				Loop 
			End If 
			gdbRD.Close()
		End If 
		
		' Any row in tblEstimateNew also gives 1. Ret is never reset, so a 1 from the earlier
		' query stands whatever this query finds.
		gcmd.CommandText = "SELECT * FROM tblEstimateNew ORDER BY Groop"
		gdbRD = gcmd.ExecuteReader
		If gdbRD.HasRows = False Then
		Else 
			Do While gdbRD.Read
				Ret = 1
				Exit Do
			Loop 
		End If 
		gdbRD.Close()
		
		
		IsHandInData = Ret
		
	End Function
	'見積時にor/kを消す時のデータがあるかを返す
	Public Function IsHandInDataNon() As Short
		Dim Ret As Short
		
		Ret = 0
		IsHandInDataNon = 0
		
		' Same branching as IsHandInData, but only Out_Flg=1 rows are read, and no tblEstimateNew
		' check follows.
		If L_W.PlanNo < 50 Then
			gcmd.CommandText = "SELECT * FROM tblBuzai" & " WHERE Out_Flg=1" & _
								" ORDER BY RoomID"
			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
			Else 
				Do While gdbRD.Read
					If CIntSafty(gdbRD("Syu").ToString) = 2 Then
					Else 
						Ret = 1
						Exit Do
					End If
				Loop 
			End If 
			gdbRD.Close()
		Else 
			gcmd.CommandText = "SELECT * FROM tblBuzaiK" & " WHERE Out_Flg=1" & _
								" ORDER BY RoomID"
			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
			Else 
				Do While gdbRD.Read
					' Unlike IsHandInData, RoomIDs 400–499 do not count here; only those below 300
					' do.
					If CIntSafty(gdbRD("RoomID").ToString) < 300 Then
						Ret = 1
						Exit Do
					End If 
				Loop 
			End If 
			gdbRD.Close()
		End If 
		
		IsHandInDataNon = Ret
		
	End Function
	
	'==================================================================
	'機能：Ａ１指定ダクトの寸法Ｗ、Ｌを返す
    '引数:short intDuctA1BuzaiID( I)   :
    '     short intSizeW        (O)   : 寸法Ｗ()
    '     short intSizeL        (O)   : 寸法Ｌ()
    '==================================================================
	Private Sub getDuctA1SizeWH(ByVal intDuctA1BuzaiID As Short, ByRef intSizeW As Short, ByRef intSizeL As Short)
		Dim varStrings As String
		Dim strRecord() As String = New String() {}
		Dim intCrends As Short
		Dim bccmd As OleDb.OleDbCommand
		Dim rdrAny As OleDb.OleDbDataReader
		
		bccmd = New OleDb.OleDbCommand
		bccmd.Connection = gcnDatabase
		' Only Bezier shapes of drawing type 0 are scanned; their comma-separated Strings field
		' carries the ID and sizes.
		bccmd.CommandText = "select * from tblZukeiD WHERE ZumenType = 0 AND ZukeiType='zktBezier'"
		rdrAny = bccmd.ExecuteReader
		
		Do While rdrAny.Read = True
			varStrings = rdrAny.Item("Strings")
			intCrends = SplitStringByDelimiter(varStrings, strRecord, ",")
			' At least 12 fields are required before fields 6, 9 and 10 are indexed; shorter
			' records are skipped.
			If intCrends < 12 Then
				'処理なし
			Else 
				If CIntSafty(strRecord(6)) = intDuctA1BuzaiID Then
					intSizeW = CIntSafty(strRecord(9))
					intSizeL = CIntSafty(strRecord(10))
					' The first matching shape wins. If none matches, intSizeW and intSizeL keep
					' whatever the caller passed in.
					Exit Do
				End If 
			End If 
		Loop 
		rdrAny.Close()
		
	End Sub
	
	'機能：見積対象品番であるかをみる
	'   In: ByVal strHinban As String 品番
	'  Ret: 1:見積対象　0:見積非対象
	Friend Function getEstimateFlg(ByVal strHinban As String) As Short
		Dim intEstimateFlg As Short
		Dim intKikCode As Integer

		intEstimateFlg = 0

		' The part number is first turned into its KikiFlg_N code, which keys tblKikiFlg.
		intKikCode = GetKikiFlg_N(strHinban)

		Dim cmdFan As New OleDb.OleDbCommand
		cmdFan.Connection = gcnMstDatabase
		
		Dim rdrFan As OleDb.OleDbDataReader

		getEstimateFlg = 0

		cmdFan.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N = " & intKikCode & " order by KikiFlg_N"
		rdrFan = cmdFan.ExecuteReader
		If Not rdrFan.HasRows Then
		Else
			' Only the first row is read; with no row the result stays 0.
			Do While rdrFan.Read
				intEstimateFlg = CIntSafty(rdrFan("flg_Estimate").ToString)
				Exit Do
			Loop
		End If
		rdrFan.Close()

		getEstimateFlg = intEstimateFlg

	End Function

	Private Function GetPriceCheckFlg(ByVal strDuctSyu As String, ByVal intDsize As Short) As Short
		Dim intPriceCheckFlg As Short
		Dim sfHantei(-1) As String
		Dim strWork As String

		intPriceCheckFlg = 0

		strWork = strDuctSyu
		' Only the text before the first hyphen is used as Syu, so "AB-3" looks up "AB".
		sfHantei = strWork.Split("-"c)

		'ダクト設定マスタより、指定ダクトの価格入力対象"1"か"2"を求める
		Dim cmdFn3 As New OleDb.OleDbCommand
		cmdFn3.Connection = gcnMstDatabase

		Dim rdrFn3 As OleDb.OleDbDataReader

		GetPriceCheckFlg = 0

		cmdFn3.CommandText = "select * from tbl_duct WHERE Syu = ? order by Syu"
		' OleDb binds parameters by position to the ?, so the name given here is not matched.
		cmdFn3.Parameters.AddWithValue("@Syu", sfHantei(0))
		rdrFn3 = cmdFn3.ExecuteReader
		If Not rdrFn3.HasRows Then
		Else
			Do While rdrFn3.Read
				' Among rows of that Syu, the one whose duct equals intDsize supplies PriceCheck;
				' 0 if none matches.
				If intDsize = CIntSafty(rdrFn3("duct").ToString) Then
					intPriceCheckFlg = CIntSafty(rdrFn3("PriceCheck").ToString)
					Exit Do
				End If
			Loop
		End If
		rdrFn3.Close()

		GetPriceCheckFlg = intPriceCheckFlg

	End Function

	Public Function GetPACKeitou(ByRef objTarget As C1FlexGrid) As Boolean
		Dim intRow As Short
		Dim intBunkiNo As Integer
		Dim intGroopNo, intFloor, intSubNo As Short
		Dim strWork As String
		' Index 0 to 8 hold floor names 1 to 9, so a FloorID of 1 maps to strFloor(0) at the row
		' fill below.
		Dim strFloor(9) As String

		GetPACKeitou = False

		strFloor(0) = L_W.Floor_1
		strFloor(1) = L_W.Floor_2
		strFloor(2) = L_W.Floor_3
		strFloor(3) = L_W.Floor_4
		strFloor(4) = L_W.Floor_5
		strFloor(5) = L_W.Floor_6
		strFloor(6) = L_W.Floor_7
		strFloor(7) = L_W.Floor_8
		strFloor(8) = L_W.Floor_9

		' Row 0 is the header; every data row is rebuilt from here.
		objTarget.Rows.Count = 1

		gcmd.CommandText = "select * from tblHinbanK order by FloorID,KikiType,Hinban,GroopNo"
		gdbRD = gcmd.ExecuteReader
		If Not gdbRD.HasRows Then
		Else
			Do While gdbRD.Read
				strWork = Trim(gdbRD("Hinban").ToString)
				intBunkiNo = GetKikiFlg_N(strWork)
				intFloor = CIntSafty(gdbRD("FloorID").ToString)
				intGroopNo = CIntSafty(gdbRD("GroopNo").ToString)

				' Only part numbers that IsPAC reports as 1 get a row.
				If IsPAC(intBunkiNo) = 1 Then
					objTarget.Rows.Count += 1
					intRow = objTarget.Rows.Count - 1
					objTarget.Item(intRow, 0) = intRow
					objTarget.Item(intRow, 1) = strFloor(intFloor - 1)
					objTarget.Item(intRow, 2) = ""
					objTarget.Item(intRow, 3) = ""
					objTarget.Item(intRow, 4) = strWork
					objTarget.Item(intRow, 5) = Trim(gdbRD("KikiName").ToString)
					objTarget.Item(intRow, 6) = intBunkiNo
					objTarget.Item(intRow, 7) = intGroopNo
					objTarget.Item(intRow, 8) = 0
					objTarget.Item(intRow, 9) = intFloor
					' Column 10 keeps 999 until a same-floor tblPAC_Order row replaces it in the
					' last pass.
					objTarget.Item(intRow, 10) = 999
					objTarget.Item(intRow, 11) = ""
					objTarget.Item(intRow, 12) = 0
					objTarget.Item(intRow, 13) = strWork
				End If
			Loop
		End If
		gdbRD.Close()

		' The first tblHinbanD part of each group sets the BuzaiID (column 8) and system number
		' (columns 3 and 11). Without one, column 8 stays 0 for the next query.
		For intRow = 1 To objTarget.Rows.Count - 1
			intGroopNo = CIntSafty(objTarget.Item(intRow, 7))
			intSubNo = 0

            gcmd.CommandText = "select * from tblHinbanD" & "  WHERE HontID=" & intGroopNo & " ORDER BY HontID,BuzaiID"
			gdbRD = gcmd.ExecuteReader
			If Not gdbRD.HasRows Then
			Else
				Do While gdbRD.Read
					objTarget.Item(intRow, 8) = CIntSafty(gdbRD("BuzaiID").ToString)
                    objTarget.Item(intRow, 3) = Trim(gdbRD("KeitouNo").ToString)
                    objTarget.Item(intRow, 11) = Trim(gdbRD("KeitouNo").ToString)
					Exit Do
				Loop
			End If
			gdbRD.Close()

			intSubNo = CIntSafty(objTarget.Item(intRow, 8))
			' The room name comes only from parts marked D or V.
			gcmd.CommandText = "select * from tblBuzaiD" & "  WHERE HontID=" & intGroopNo & " AND BuzaiID=" & intSubNo & " AND (Kigou='D' or Kigou='V') ORDER BY HontID,BuzaiID"
			gdbRD = gcmd.ExecuteReader
			If Not gdbRD.HasRows Then
			Else
				Do While gdbRD.Read
					objTarget.Item(intRow, 2) = Trim(gdbRD("RoomName").ToString)
					Exit Do
				Loop
			End If
			gdbRD.Close()
		Next

		For intRow = 1 To objTarget.Rows.Count - 1
			intBunkiNo = CLngSafty(objTarget.Item(intRow, 6))

			' The subtotal order is read from the master database through gcmdMst, keyed by the
			' KikiFlg_N stored in column 6.
			gcmdMst.CommandText = "select * from tbl_PAC_Order_Subtotal" & "  WHERE KikiFlg_N=" & intBunkiNo & " ORDER BY KikiFlg_N"
			gdbRDMst = gcmdMst.ExecuteReader
			If Not gdbRDMst.HasRows Then
			Else
				Do While gdbRDMst.Read
					objTarget.Item(intRow, 12) = CIntSafty(gdbRDMst("Order_No").ToString)
					Exit Do
				Loop
			End If
			gdbRDMst.Close()
		Next

		For intRow = 1 To objTarget.Rows.Count - 1
			intGroopNo = CIntSafty(objTarget.Item(intRow, 7))
			intSubNo = CIntSafty(objTarget.Item(intRow, 8))

			gcmd.CommandText = "select * from tblPAC_Order" & "  WHERE HontID=" & intGroopNo & " AND BuzaiID=" & intSubNo & " ORDER BY HontID,BuzaiID"
			gdbRD = gcmd.ExecuteReader
			If Not gdbRD.HasRows Then
			Else
				Do While gdbRD.Read
					intFloor = CIntSafty(gdbRD("FloorID").ToString)
					' Only the first order row is checked; if its floor differs from column 9, the
					' 999 default remains.
					If CIntSafty(objTarget.Item(intRow, 9)) = intFloor Then
						objTarget.Item(intRow, 10) = CIntSafty(gdbRD("Order_No").ToString)
					End If
					Exit Do
				Loop
			End If
			gdbRD.Close()
		Next

		' Sorts on columns 9 through 13: floor ID, then order, system, subtotal order and part
		' number.
		objTarget.Sort(SortFlags.Ascending Or SortFlags.IgnoreCase, 9, 13)

		' Row numbers in column 0 are rewritten because sorting moved the rows.
		For intRow = 1 To objTarget.Rows.Count - 1
			objTarget.Item(intRow, 0) = intRow
		Next

		' The cursor is set to the first data row only if one exists; the function then returns
		' True.
		If objTarget.Rows.Count = 1 Then
		Else
			objTarget.Row = 1
		End If

		GetPACKeitou = True

	End Function

End Module
