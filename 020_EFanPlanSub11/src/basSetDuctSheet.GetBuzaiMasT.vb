' Works out a value for the T or Y branch fitting in one column of the flexRA grid. It reads the
' part name, join type and lengths from fixed row offsets around intRow, then looks the part up in
' tbl_branchY_V. For some drawing shapes it returns that part's zetaSA or zetaRA directly.
' Otherwise it finds the nearest neighbouring duct length in the grid and forms a length ratio
' rounded to two decimals. It reads the matching value from one of eight branch tables and adds a
' reducer value for T1 codes 2 and 4. It shares the gcmdMst/gdbRDMst and gcmd/gdbRD command and
' reader pairs, and each reader is closed before the next query.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module basSetDuctSheet
	
	''' <summary>
	''' Returns 0 in four cases: row 2 of the column holds "T1", the length at intRow+3 is 0, there
	''' is no part row, or the part code is not 1 to 4. intHontaiPos splits the rows: rows above it
	''' search upward for a neighbour and rows below search downward.
	''' </summary>
	Function GetBuzaiMasT(ByVal intRow As Short, ByVal intCol As Short, ByVal intHontaiPos As Short) As Single
		Dim strBUZAI_NAME As String
		' ---[2007/10/1]標準部材とT字管長さ比較用---
		Dim dblHizumi As Decimal 'T字管のひじゅみ量
		Dim lngDuctLs As Single
		Dim lngCode As Short
		Dim lngDuct As Single
		Dim lngDuct1 As Single
		Dim lngDuct2 As Single
		Dim strJoinOrDiv As String
		Dim iky As Short
		Dim dblBuzaiMas As Single
		Dim lngPara2 As Short
		Dim lngPara3 As Short
		Dim lngPara4 As Short
		Dim dblZetaSA As Single
		Dim dblZetaRA As Single
		Dim strBuzaiMas As String
		Dim sngTYouMas As Single
		'=== 2008/01/07 ===
		Dim strDur As String
		'====================
		dblHizumi = 0
		lngDuctLs = 0
		lngCode = 0
		lngDuct = 0
		lngDuct1 = 0
		lngDuct2 = 0
		strJoinOrDiv = ""
		iky = 2
		strBuzaiMas = ""
		sngTYouMas = 0
		dblBuzaiMas = 0
		lngPara3 = 0
		lngPara2 = 0
		lngPara4 = 0
		GetBuzaiMasT = 0
		' Grid layout relative to intRow: part name at +0, key at +1, "T1"/"T2" at +2, length at
		' +3 and fixed value at +11.
		strBUZAI_NAME = frmMain.flexRA.Item(intRow, intCol)
		strJoinOrDiv = frmMain.flexRA.Item(intRow + 2, intCol)
		' When gintTYMasFix is 1, the stored value at intRow+11 is returned and no table is read.
		If gintTYMasFix = 1 Then
			GetBuzaiMasT = CSngSafty(frmMain.flexRA.Item(intRow + 11, intCol)) ' 1本線、T字管長さ
			Exit Function
		Else
			strBuzaiMas = frmMain.flexRA.Item(2, intCol)
			If strBuzaiMas = "T1" Then
				GetBuzaiMasT = 0
				Exit Function
			End If
		End If

		sngTYouMas = CSngSafty(frmMain.flexRA.Item(intRow + 3, intCol))
		If sngTYouMas = 0 Then
			GetBuzaiMasT = 0
			Exit Function
		End If

		' lngPara2 flips with SelectRASA, so above the body with SelectRASA 0 gives 0, and below
		' it gives 1. lngPara3 records the side (0 above, 1 below) for the neighbour search.
		If intRow < intHontaiPos Then
			If SelectRASA = 0 Then
				lngPara2 = 0
			Else
				lngPara2 = 1
			End If
			lngPara3 = 0
		Else
			If SelectRASA = 0 Then
				lngPara2 = 1
			Else
				lngPara2 = 0
			End If
			lngPara3 = 1
		End If

		' Only "T1" gives lngPara4 0; "T2", an empty cell or any other text gives 1.
		If strJoinOrDiv = "T1" Then
			lngPara4 = 0
		Else
			lngPara4 = 1
		End If

		dblZetaSA = 0
		dblZetaRA = 0

		' Quotes in the name are doubled. Only the first row is read, and with no row lngCode
		' stays 0, so the Select below returns 0.
		gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY='" & Replace(strBUZAI_NAME, "'", "''") & "' AND connect=" & iky & " Order by PN_branchY"
		gdbRDMst = gcmdMst.ExecuteReader
		Do While gdbRDMst.Read
			lngCode = CIntSafty(gdbRDMst.Item("Code").ToString)
			lngDuct = CSngSafty(gdbRDMst.Item("Duct").ToString)
			lngDuct1 = CSngSafty(gdbRDMst.Item("Duct1").ToString)
			lngDuct2 = CSngSafty(gdbRDMst.Item("Duct2").ToString)
			dblZetaSA = CSngSafty(gdbRDMst.Item("zetaSA").ToString)
			dblZetaRA = CSngSafty(gdbRDMst.Item("zetaRA").ToString)
			Exit Do
		Loop
		gdbRDMst.Close()

		Dim intKey As Short
		Dim intZumenType As Short
		Dim strArry() As String
		Dim intCount As Short
		Dim strD As String
		' For code 1, scan the ZumenType 0 shapes for a "T" entry whose seventh field equals the
		' key at intRow+1. Its thirteenth field, when present, is the drawing type, and type 1
		' returns the part's own zetaSA (lngPara2 1) or zetaRA.
		If lngCode = 1 Then
			intZumenType = 0
			intKey = 0
			intKey = frmMain.flexRA.Item(intRow + 1, intCol)
			ReDim strArry(-1)
			gcmd.CommandText = "select * from tblZukeiD WHERE ZumenType = 0"
			gdbRD = gcmd.ExecuteReader
			Do While gdbRD.Read
				strD = gdbRD.Item("Strings")
				intCount = SplitStringByDelimiter(strD, strArry, ",")
				If intCount > 1 Then
					If strArry(1) = "T" Then
						If CDbl(strArry(6)) = intKey Then
							If intCount > 12 Then
								intZumenType = CIntSafty(strArry(12))
							Else
								intZumenType = 0
							End If
							Exit Do
						End If
					End If
				End If
			Loop
			gdbRD.Close()
			If intZumenType = 1 Then
				If lngPara2 = 1 Then
					dblHizumi = CDec(dblZetaSA)
				Else
					dblHizumi = CDec(dblZetaRA)
				End If
				GetBuzaiMasT = dblHizumi
				Exit Function
			End If
		End If

		Dim strTable As String
		strTable = ""
		Dim intDuct As Short
		intDuct = 0

		' lngPara2 1 picks a Split table and 0 a Join table; lngPara4 0 picks Main, else Sub.
		' intDuct picks the ratio formula: 1 only for Y split sub, 2 for every join, 0 otherwise.
		Select Case lngCode
			Case 1, 2
				If lngPara2 = 1 Then
					If lngPara4 = 0 Then
						strTable = "tbl_T_Split_Main"
						intDuct = 0
					Else
						strTable = "tbl_T_Split_Sub"
						intDuct = 0
					End If
				Else
					If lngPara4 = 0 Then
						strTable = "tbl_T_Join_Main"
						intDuct = 2
					Else
						strTable = "tbl_T_Join_Sub"
						intDuct = 2
					End If
				End If
			Case 3, 4
				If lngPara2 = 1 Then
					If lngPara4 = 0 Then
						strTable = "tbl_Y_Split_Main"
						intDuct = 0
					Else
						strTable = "tbl_Y_Split_Sub"
						intDuct = 1
					End If
				Else
					If lngPara4 = 0 Then
						strTable = "tbl_Y_Join_Main"
						intDuct = 2
					Else
						strTable = "tbl_Y_Join_Sub"
						intDuct = 2
					End If
				End If
			Case Else
				GetBuzaiMasT = 0
				Exit Function
		End Select

		Dim intSystemDuct As Short
		intSystemDuct = 0
		Dim intSchDuctSet As Short
		intSchDuctSet = 0
		' Column 22 or 23 of the current flexSystem2 row, and gintDuctToatu 1 forces 1. Both cases
		' run the same search, and any other value skips it, leaving dblBuzaiMas at 0.
		If SelectRASA = 0 Then
			intSystemDuct = CShort(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 22))
		Else
			intSystemDuct = CShort(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 23))
		End If
		If gintDuctToatu = 1 Then
			intSystemDuct = 1
		End If
		Select Case intSystemDuct
			Case 0 ' 片ダクト
				If lngPara3 = 0 Then
					' Nearest row marked "R" in column 1 whose next row is nonzero in this column,
					' searched toward row 2 or toward the last row. Its length at +3 becomes
					' dblBuzaiMas, or 0 if none is found.
					For intSchDuctSet = intRow - 1 To 2 Step -1
						If frmMain.flexRA.Item(intSchDuctSet, 1) = "R" Then
							If CIntSafty(frmMain.flexRA.Item(intSchDuctSet + 1, intCol)) <> 0 Then
								dblBuzaiMas = CSngSafty(frmMain.flexRA.Item(intSchDuctSet + 3, intCol))
								Exit For
							End If
						End If
					Next intSchDuctSet
				Else
					For intSchDuctSet = intRow + 1 To frmMain.flexRA.Rows.Count - 1
						If frmMain.flexRA.Item(intSchDuctSet, 1) = "R" Then
							If CIntSafty(frmMain.flexRA.Item(intSchDuctSet + 1, intCol)) <> 0 Then
								dblBuzaiMas = CSngSafty(frmMain.flexRA.Item(intSchDuctSet + 3, intCol))
								Exit For
							End If
						End If
					Next intSchDuctSet
				End If
			Case 1 ' 両ダクト
				If lngPara3 = 0 Then
					For intSchDuctSet = intRow - 1 To 2 Step -1
						If frmMain.flexRA.Item(intSchDuctSet, 1) = "R" Then
							If CIntSafty(frmMain.flexRA.Item(intSchDuctSet + 1, intCol)) <> 0 Then
								dblBuzaiMas = CSngSafty(frmMain.flexRA.Item(intSchDuctSet + 3, intCol))
								Exit For
							End If
						End If
					Next intSchDuctSet
				Else
					For intSchDuctSet = intRow + 1 To frmMain.flexRA.Rows.Count - 1
						If frmMain.flexRA.Item(intSchDuctSet, 1) = "R" Then
							If CIntSafty(frmMain.flexRA.Item(intSchDuctSet + 1, intCol)) <> 0 Then
								dblBuzaiMas = CSngSafty(frmMain.flexRA.Item(intSchDuctSet + 3, intCol))
								Exit For
							End If
						End If
					Next intSchDuctSet
				End If
		End Select

		Dim dblCalcBuzaiMas As Decimal ' 部材長さから補正を引いたもの
		Dim dblChange As Decimal ' 比較用に変換したもの
		Dim dblChangeHizumi As Decimal '' 比較用に変換したもの
		Dim dblCalcBuzaiMas_Pur As Decimal '機器の時　部材長さの足りない分の長さ
		Dim dblChangeBuzaiMas_Pur As Decimal ' 比較用に変換したもの
		Dim dblHizumiHenkan As Decimal 'ひ付 配管のときは、ひずみの増す方向に０．５単位で端数処理する
		Dim strCalc As String ' 文字列計算用

		' For lngPara4 0, dblChangeHizumi is the neighbour length and dblChange is this length
		' minus it; otherwise they swap. Example: own 1.5, neighbour 1.0 gives 1.0 and 0.5.
		dblCalcBuzaiMas = CDec(sngTYouMas)
		If lngPara4 = 0 Then '' Sub
			dblChangeHizumi = CDec(dblBuzaiMas)
			dblChange = CDec(dblCalcBuzaiMas) - dblBuzaiMas ' ･･･【機器】配管にムる部材でない分の長さ　13/11/07
		Else ' Main
			dblChangeHizumi = CDec(dblCalcBuzaiMas) - dblBuzaiMas '･･･【機器】配管にムる部材でない分の長さ　13/11/07
			dblChange = CDec(dblBuzaiMas)
			' Any value under 0.01, negatives included, is rounded to two places so 0.009 becomes
			' 0.01, as it is displayed.
			If CDbl(dblChangeHizumi) < 0.01 Then
				' 20230727修正　表示がフォーマットを通す　0.009を0.01と表示されてしまう
				strCalc = VB.Format(dblChangeHizumi, "0.00")
				dblChangeHizumi = CDec(CSngSafty(strCalc))
			End If
		End If

		' Each case rounds its inputs and the ratio to 0.00 through Format and a parse, and a zero
		' divisor gives ratio 0. Case 2 divides dblChange by the own length, e.g. 0.5 / 1.5 =
		' 0.33.
		Select Case intDuct
			Case 0 ' 普通のT字管
				' Cal_Fusoku gets the Duct and Duct2 sizes divided by 1000.
				dblChangeBuzaiMas_Pur = Cal_Fusoku(dblCalcBuzaiMas, lngDuct / 1000)
				dblCalcBuzaiMas_Pur = Cal_Fusoku(dblChange, lngDuct2 / 1000)
				'=== 2008/01/07 ===
				strCalc = VB.Format(dblChangeBuzaiMas_Pur, "0.00")
				dblChangeBuzaiMas_Pur = CDec(CSngSafty(strCalc))
				strCalc = VB.Format(dblCalcBuzaiMas_Pur, "0.00")
				dblCalcBuzaiMas_Pur = CDec(CSngSafty(strCalc))
				'====================
				If dblChangeBuzaiMas_Pur <> 0 Then
					dblHizumiHenkan = dblCalcBuzaiMas_Pur / dblChangeBuzaiMas_Pur
					strCalc = VB.Format(dblHizumiHenkan, "0.00")
					dblHizumiHenkan = CDec(CSngSafty(strCalc))
				Else
					dblHizumiHenkan = 0
				End If

			Case 1 '分岐
				'=== 2008/08/06 ↓===
				strCalc = VB.Format(dblChange, "0.00")
				dblChange = CDec(CSngSafty(strCalc))
				strCalc = VB.Format(dblChangeHizumi, "0.00")
				dblChangeHizumi = CDec(CSngSafty(strCalc))
				'====================
				If dblChangeHizumi <> 0 Then
					dblHizumiHenkan = dblChange / dblChangeHizumi
					strCalc = VB.Format(dblHizumiHenkan, "0.00")
					dblHizumiHenkan = CDec(CSngSafty(strCalc))
				Else
					dblHizumiHenkan = 0
				End If
			Case 2 '集合
				'=== 2008/08/06 ↓===
				strCalc = VB.Format(dblChange, "0.00")
				dblChange = CDec(CSngSafty(strCalc))
				strCalc = VB.Format(dblCalcBuzaiMas, "0.00")
				dblCalcBuzaiMas = CDec(CSngSafty(strCalc))
				'====================
				If dblCalcBuzaiMas <> 0 Then
					dblHizumiHenkan = dblChange / dblCalcBuzaiMas
					strCalc = VB.Format(dblHizumiHenkan, "0.00")
					dblHizumiHenkan = CDec(CSngSafty(strCalc))
				Else
					dblHizumiHenkan = 0
				End If
		End Select

		Dim intDirect As Short
		intDirect = 0

		' intDirect is 1 when the divisor side is zero for either T1 or T2.
		If (strJoinOrDiv = "T2") And (dblChangeHizumi = 0) Then ' Main
			intDirect = 1
		End If
		If (strJoinOrDiv = "T1") And (dblChangeHizumi = 0) Then ' Sub
			intDirect = 1
		End If

		Dim dblChk05 As Single
		Dim intFlg As Short
		intFlg = 0


		Dim iRow As Short

		Dim inti As Short
		Dim intd As Short
		Dim intCalcStart As Short
		Dim intCalcEnd As Short


		Dim dblzhi(20) As Single
		Dim dblzhi_Buzai(20) As Single
		iRow = 0
		inti = 0
		intCalcStart = 0
		intCalcEnd = 0
		intd = 0
		For inti = 0 To 20
			dblzhi(inti) = 0
			dblzhi_Buzai(inti) = 0
		Next

		' Header names other than MainPN, flg and KikiFlg_* are parsed and divided by 10 as ratio
		' steps, so "5" becomes 0.5. The values read from the columns between flg and KikiFlg_1
		' line up with these steps only when every other column lies in that range. The 21 slots
		' cap the step count.
		gcmdMst.CommandText = "select * from " & strTable & " WHERE MainPN='" & Replace(strBUZAI_NAME, "'", "''") & "' Order by MainPN"
		gdbRDMst = gcmdMst.ExecuteReader
		iRow = CShort(gdbRDMst.FieldCount)

		For inti = 0 To iRow - 1
			Select Case gdbRDMst.GetName(inti)
				Case "MainPN", "KikiFlg_2", "KikiFlg_3", "KikiFlg_N"
				Case "flg"
					intCalcStart = inti + 1
				Case "KikiFlg_1"
					intCalcEnd = inti - 1
				Case Else
					dblzhi(intd) = CSngSafty(gdbRDMst.GetName(inti)) / 10
					intd = intd + 1
			End Select

		Next
		' Only the first matching row is used. With no row, intd keeps the header count and all
		' values stay 0.
		Do While gdbRDMst.Read
			strDur = gdbRDMst.Item("flg").ToString()
			intFlg = CIntSafty(strDur)
			intd = 0
			For inti = intCalcStart To intCalcEnd
				strDur = gdbRDMst.Item(inti).ToString()
				dblzhi_Buzai(intd) = CSngSafty(strDur)
				intd = intd + 1
			Next
			Exit Do
		Loop
		gdbRDMst.Close()

		dblChk05 = 0
		' A Y split sub with zero divisor takes the last step's value for T2 and 0 for T1.
		If (intDirect = 1) And (intDuct = 1) Then
			If strJoinOrDiv = "T2" Then
				dblHizumi = CDec(dblzhi_Buzai(intd - 1))
			Else
				dblHizumi = 0
			End If
		Else
			' Steps are walked in column order, assumed ascending. An equal step wins at once, and
			' lower steps keep updating the pick. The first higher step stops the walk, taking the
			' previous step's value when flg is 1 and its own otherwise. Example: steps 0.2, 0.4,
			' 0.6 with ratio 0.5 give 0.4's value with flg 1, else 0.6's. A ratio above every step
			' keeps the last value.
			For inti = 0 To intd - 1
				dblChk05 = dblzhi(inti)
				If dblChk05 = CSng(dblHizumiHenkan) Then
					dblHizumi = CDec(dblzhi_Buzai(inti))
					Exit For
				ElseIf dblChk05 <= CSng(dblHizumiHenkan) Then
					dblHizumi = CDec(dblzhi_Buzai(inti))
				Else
					If intFlg = 1 AndAlso inti > 0 Then
						dblHizumi = CDec(dblzhi_Buzai(inti - 1))
					Else
						dblHizumi = CDec(dblzhi_Buzai(inti))
					End If
					Exit For
				End If
			Next
		End If

		Dim dblBuzaiMas_Pur_Org As Decimal '機器の時　部材長さの足りない分の長(配管用)

		dblBuzaiMas_Pur_Org = 0


		' Reducer row found by duct and duct1. Here lngPara2 0 reads zetaSA and 1 reads zetaRA,
		' and without a row 0 is added.
		If strJoinOrDiv = "T1" Then
			Select Case lngCode
				Case 2, 4
					strTable = "tbl_T_Plus_Reducer"
					gcmdMst.CommandText = "select * from " & strTable & " WHERE duct=" & lngDuct & " AND duct1=" & lngDuct1 & " Order by duct,duct1"
					gdbRDMst = gcmdMst.ExecuteReader
					Do While gdbRDMst.Read
						Select Case lngPara2
							Case 0
								dblBuzaiMas_Pur_Org = CDec(CSngSafty(gdbRDMst.Item("zetaSA").ToString))
							Case 1
								dblBuzaiMas_Pur_Org = CDec(CSngSafty(gdbRDMst.Item("zetaRA").ToString))
						End Select
						Exit Do
					Loop

					gdbRDMst.Close()

			End Select
		End If

		' The Decimal sum is returned as Single.
		GetBuzaiMasT = dblHizumi + dblBuzaiMas_Pur_Org
		Exit Function
	End Function
End Module
