' Builds the global row array D_C1 that the print routines read, taking data from database tables
' through the shared command gcmd and reader gdbRD rather than from any grid control.
' Get_TourokuDATA takes one of three paths. Form pattern 1 is handed to Get_TourokuDATA_EST. Plan
' numbers below 50 build rows from tblRoom and tblHinban. Other plans start from D_C1_SetNew and
' append electrical, duct, other-material and estimate group rows. Each path first counts table
' rows to size D_C1, fills it from index 0 with p as the next free slot, and then blanks the
' leftover slots. Under form pattern 2 the filled rows are round-tripped through tblKikiCalc so
' that adjacent identical rows are merged.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Module basPrint

	'****************************************************************************************
	'*	処理概要	:	登録データを取り出す関数
	'*	返り値		:	True  -  取り出し成功
	'*					FALSE -  取り出し失敗
	'*	備考		:	グリッド．コントロールから読み込まない！
	'****************************************************************************************
	Function Get_TourokuDATA() As Boolean
		Dim intRecCnt As Short
		Dim strSyo As String
		Dim intWork As Short
		Dim p, q, r, s As Short
		Dim buf As String
		Dim KensakuFlg As Boolean
		Dim intGrop As Short
		Dim intFloorNo As Short
		Dim intRecCnt1 As Short
		Dim intRecCnt_KG As Short
		Dim gdbRDMst1 As OleDbCommand
		Dim KikiFlg As Short
		Dim KikiType As Short
		Dim intCST As Short
		Dim intHontID As Short
		Dim intFloor As Short
		Dim intKikiType As Short
		Dim strHinban As String
		Dim strRoomName As String
		Dim strHontID As String
		Dim intDaisu As Short
		Dim KenFlg As Short

		Dim intHightCnt As Short
		' Floor labels indexed by floor number minus one. Only slots 0 to 8 are filled from L_W,
		' so slot 9 stays Nothing.
		Dim DakutKei(9) As String

		On Error GoTo Get_TourokuDATA_Err

		' Reset first, so the pattern-1 path and any failure before the real ReDim start from a
		' single empty slot rather than rows left by an earlier call.
		ReDim D_C1(0)

		'１フロア物件にて処理方法を分岐
		If mintFormPtn = 1 Then
			' The outcome of Get_TourokuDATA_EST is not checked; this path always reports success.
			Call Get_TourokuDATA_EST()

			Get_TourokuDATA = True
			Exit Function
		End If

		' Read only by the plan-50-and-above path to label electrical rows: FloorID 3 reads
		' DakutKei(2), which is L_W.Floor_3.
		DakutKei(0) = L_W.Floor_1
		DakutKei(1) = L_W.Floor_2
		DakutKei(2) = L_W.Floor_3
		DakutKei(3) = L_W.Floor_4
		DakutKei(4) = L_W.Floor_5
        DakutKei(5) = L_W.Floor_6
        DakutKei(6) = L_W.Floor_7
        DakutKei(7) = L_W.Floor_8
        DakutKei(8) = L_W.Floor_9

		' Plans below 50 build rows from tblRoom and tblHinban; every other plan takes the Else
		' branch.
		If L_W.PlanNo < 50 Then
			'新計算方法
			intRecCnt = 0

			gcmd.CommandText = "select * from tblHinban " & _
														" order by RoomID,RoomIDSub"

			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
				GoTo Get_TourokuDATA_S1_Over
			End If

			' Rows are only counted here; the totals serve just to size D_C1.
			Do Until gdbRD.Read = False
				intRecCnt = intRecCnt + 1
			Loop
Get_TourokuDATA_S1_Over: 
			gdbRD.Close()

			intRecCnt = intRecCnt + 1

			intRecCnt1 = 0
			gcmd.CommandText = "select * from tblEstimateNew  order by SeqNumber"

			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
				GoTo Get_TourokuDATA_S11_Over
			End If

			Do Until gdbRD.Read = False
				intRecCnt1 = intRecCnt1 + 1
			Loop
Get_TourokuDATA_S11_Over: 
			gdbRD.Close()


			intRecCnt = intRecCnt + intRecCnt1

			intRecCnt_KG = 0


			intRecCnt = intRecCnt + intRecCnt1 + intRecCnt_KG

			' With 10 tblHinban rows and 4 tblEstimateNew rows, intRecCnt is 10+1+4 = 15 after the
			' first sum and 19 after the second (intRecCnt_KG is always 0), so D_C1 gets bounds 0
			' to 57.
			ReDim D_C1(intRecCnt * 3)

			'ダクト計算書
			intHightCnt = intRecCnt
			r = 0

			p = 0
			intWork = -1
			' Ten passes, one per floor number 1 to 10. tblRoom is queried again on each pass and
			' only rooms whose FloorID equals q+1 are taken, so rows come out grouped by floor
			' and, within a floor, in ZumenID and SeqNumber order. Rooms with a FloorID outside 1
			' to 10 produce no rows.
			For q = 0 To 9


				gcmd.CommandText = "select * from tblRoom " & _
															" order by FloorID,ZumenID,SeqNumber"

				gdbRD = gcmd.ExecuteReader
				If gdbRD.HasRows = False Then
					GoTo Get_TourokuDATA_S2_Over
				End If

				Do Until gdbRD.Read = False

					buf = gdbRD("FloorID").ToString
					intFloorNo = CIntSafty(buf)
					intWork = 0
					If q = intFloorNo - 1 Then
						intWork = 1
					End If

					If intWork = 1 Then

						' Rooms with neither machine type flag set produce no rows.
						If gdbRD("KikiType_0") = 0 And gdbRD("KikiType_1") = 0 Then
							GoTo Next_Get_TourokuDATA_S2
						End If

						' Header row for the room, with RoomIDSub 0 and kisyu_no 1; its item
						' fields are filled later by the tblHinban lookup pass.
						D_C1(p).rec_no = CStr(gdbRD("SeqNumber"))
						D_C1(p).Keitou = gdbRD("FloorNew").ToString
						D_C1(p).RoomName = gdbRD("RoomName").ToString

						D_C1(p).RoomID = CShort(gdbRD("RoomID"))
						D_C1(p).kisyu_no = 1

						'２本ルームと送風機の発生
						'ﾙｰﾑRECの表示
						D_C1(p).Hinban = ""
						D_C1(p).daisu = 1
						D_C1(p).keisiki = ""
						D_C1(p).tanka = 0
						D_C1(p).RoomIDSub = 0
						p = p + 1

						gdbRDMst1 = New OleDbCommand

						gdbRDMst1.Connection = gcnDatabase
						' KikiType_0 takes precedence: when it is 1, only type-0 sub items are
						' listed here; otherwise type-1 sub items are listed when KikiType_1 is 1.
						If gdbRD("KikiType_0") = 1 Then
							'２本ルーム部
							gdbRDMst1.CommandText = "select * from tblHinban " & _
																		" WHERE RoomID=" & gdbRD("RoomID") & " AND RoomIDSub>0" & _
																		" AND KikiType=0" & _
																		" order by RoomID,RoomIDSub"
						ElseIf gdbRD("KikiType_1") = 1 Then
							'2本ルーム部
							gdbRDMst1.CommandText = "select * from tblHinban " & _
																		" WHERE RoomID=" & gdbRD("RoomID") & " AND RoomIDSub>0" & _
																		" AND KikiType=1" & _
																		" order by RoomID,RoomIDSub"
						End If


						gdbRDMst = gdbRDMst1.ExecuteReader
						If gdbRDMst.HasRows = False Then
							GoTo Get_TourokuDATA_S3_Over
						End If

						' One row per sub item (RoomIDSub above 0), each copying the room's
						' identity from the outer tblRoom reader; kisyu_no becomes 2 for type-1
						' items.
						Do Until gdbRDMst.Read = False
							D_C1(p).rec_no = CStr(gdbRD("SeqNumber"))
							D_C1(p).Keitou = gdbRD("FloorNew").ToString

							D_C1(p).RoomName = gdbRD("RoomName").ToString
							D_C1(p).RoomID = CShort(gdbRD("RoomID"))
							D_C1(p).kisyu_no = 1
							buf = gdbRDMst("KikiType")
							If CIntSafty(buf) = 1 Then
								D_C1(p).kisyu_no = 2
							End If

							D_C1(p).Hinban = ""
							D_C1(p).daisu = 1

							D_C1(p).keisiki = ""
							D_C1(p).tanka = 0
							D_C1(p).RoomIDSub = CShort(gdbRDMst("RoomIDSub"))
							p = p + 1
						Loop
Get_TourokuDATA_S3_Over: 
						gdbRDMst.Close()

						' Probe only. Whether the room has any type-0 tblHinban row decides
						' between appending its type-1 rows and flagging the last row written as
						' type 2.
						gdbRDMst1.CommandText = "select * from tblHinban " & _
																" WHERE RoomID=" & gdbRD("RoomID") & _
																" AND KikiType=0" & _
																" order by RoomID,RoomIDSub"
						gdbRDMst = gdbRDMst1.ExecuteReader
						KensakuFlg = gdbRDMst.HasRows
						gdbRDMst.Close()

						If KensakuFlg = True Then
							gdbRDMst1.CommandText = "select * from tblHinban " & _
																	" WHERE RoomID=" & gdbRD("RoomID") & _
																	" AND KikiType=1" & _
																	" order by RoomID,RoomIDSub"
							gdbRDMst = gdbRDMst1.ExecuteReader
							If gdbRDMst.HasRows = False Then
								GoTo Get_TourokuDATA_S4_Over
							End If

							' These type-1 rows include RoomIDSub 0, so a room with both item
							' types gets a second RoomIDSub-0 row, this one with kisyu_no 2.
							Do Until gdbRDMst.Read = False
								D_C1(p).rec_no = CStr(gdbRD("SeqNumber"))
								D_C1(p).Keitou = gdbRD("FloorNew").ToString

								D_C1(p).RoomName = gdbRD("RoomName").ToString
								D_C1(p).RoomID = CShort(gdbRD("RoomID"))
								D_C1(p).kisyu_no = 2
								D_C1(p).Hinban = ""
								D_C1(p).daisu = 1

								D_C1(p).keisiki = ""
								D_C1(p).tanka = 0
								D_C1(p).RoomIDSub = CShort(gdbRDMst("RoomIDSub"))
								p = p + 1
							Loop
						Else
							' With no type-0 item, the most recently written row, which is the
							' header when no sub rows were added, is switched to type 2 so the
							' lookup pass queries KikiType=1 for it.
							D_C1(p - 1).kisyu_no = 2
						End If
Get_TourokuDATA_S4_Over: 
						gdbRDMst.Close()
					End If
Next_Get_TourokuDATA_S2: 
				Loop
Get_TourokuDATA_S2_Over: 
				gdbRD.Close()
			Next q


			' Second pass over every slot except the last, including slots not yet filled. Each
			' row's item details come from the tblHinban row with the same RoomID, RoomIDSub and
			' KikiType (0 for kisyu_no 1, otherwise 1).
			For r = 0 To UBound(D_C1) - 1
Next1: 
				If D_C1(r).kisyu_no = 1 Then
					gcmd.CommandText = "select * from tblHinban " & _
																" WHERE RoomID=" & D_C1(r).RoomID & _
																" AND RoomIDSub=" & D_C1(r).RoomIDSub & _
																" AND KikiType=0" & _
																" ORDER BY RoomID,RoomIDSub"
				Else
					gcmd.CommandText = "select * from tblHinban " & _
																" WHERE RoomID=" & D_C1(r).RoomID & _
																" AND RoomIDSub=" & D_C1(r).RoomIDSub & _
																" AND KikiType=1" & _
																" ORDER BY RoomID,RoomIDSub"

				End If
				gdbRD = gcmd.ExecuteReader
				If gdbRD.HasRows = False Then
					' A header row with no type-0 match is switched to kisyu_no 2 and looked up
					' again as type 1; after the switch this condition cannot hold, so the retry
					' happens at most once per row.
					If D_C1(r).kisyu_no = 1 And CIntSafty(D_C1(r).RoomIDSub) = 0 Then
						D_C1(r).kisyu_no = 2
						gdbRD.Close()
						GoTo Next1
					End If
				End If
				Do Until gdbRD.Read = False

					' Items whose Hinban is "#" leave the row's item fields unchanged; when
					' several rows match, the last one read wins.
					If Trim(gdbRD("Hinban").ToString) <> "#" Then
						D_C1(r).Hinban = GetHinban_P(gdbRD("Hinban").ToString)
						D_C1(r).daisu = gdbRD("Daisu")
						D_C1(r).keisiki = gdbRD("HinName").ToString

						' A non-empty name from SetHinmei overrides the HinName column.
						buf = SetHinmei(D_C1(r).Hinban)
						If buf <> "" Then
							D_C1(r).keisiki = buf
						End If

						' tanka holds the CalcTaskPrice result while tankaDef keeps the raw table
						' price.
						D_C1(r).tanka = CalcTaskPrice(gdbRD("Tanka"))
						D_C1(r).tankaDef = gdbRD("Tanka")
						'風量全体に掛かる。
						If CDbl(gdbRD("EffectQ0").ToString) <> 0 Then
							D_C1(r).furyo = gdbRD("EffectQ0")
						Else
							D_C1(r).furyo = gdbRD("EffectQ1")
						End If
					End If
				Loop
				gdbRD.Close()
			Next r

			' A single duct-material row (RoomID 310) is appended only when tblBuzaiK has any rows
			' for room 310.
			gcmd.CommandText = "select * from tblBuzaiK " & _
														" WHERE RoomID=310" & _
														" ORDER BY Syu"
			gdbRD = gcmd.ExecuteReader
			KensakuFlg = gdbRD.HasRows
			gdbRD.Close()

			If KensakuFlg = True Then
				D_C1(p).rec_no = CStr(310)
				D_C1(p).Keitou = "ﾀﾞｸﾄ用部材"
				D_C1(p).RoomName = ""
				D_C1(p).RoomID = 310
				D_C1(p).kisyu_no = 50
				D_C1(p).Hinban = "Duct"
				D_C1(p).daisu = 1
				D_C1(p).keisiki = "ダクト用部材"
				D_C1(p).tanka = 0
				D_C1(p).tankaDef = 0
				p = p + 1
			End If

			intGrop = 0
			intWork = 0
			gcmd.CommandText = "select * from tblBuzai " & _
														" WHERE (RoomID>=400 and RoomID<500)" & _
														" ORDER BY RoomID"
			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
				GoTo Get_TourokuDATA_S20_Over
			End If

			' One group row per distinct RoomID in 400 to 499. Because rows are ordered by RoomID,
			' a change of value marks a new group: RoomIDs 401, 401, 402 yield rows 401 and 402. A
			' RoomID that converts to 0 is treated as 400.
			Do Until gdbRD.Read = False
				buf = gdbRD("RoomID").ToString
				intGrop = CIntSafty(buf)
				If intGrop = 0 Then
					intGrop = 400
				End If
				If intGrop <> intWork Then
					D_C1(p).rec_no = CStr(intGrop)
					D_C1(p).Keitou = "その他部材"
					D_C1(p).RoomName = ""
					D_C1(p).RoomID = intGrop
					D_C1(p).kisyu_no = 1
					D_C1(p).Hinban = "Buzai"
					D_C1(p).daisu = 1
					D_C1(p).keisiki = "その他部材"
					D_C1(p).tanka = 0
					D_C1(p).RoomIDSub = 0
					p = p + 1
				End If
				intWork = intGrop
			Loop


Get_TourokuDATA_S20_Over: 
			gdbRD.Close()

			'ダクト計算書のグループで合計したものを元に戻す
			intGrop = 0
			gcmd.CommandText = "select * from tblEstimateNew" & _
														 " order by SeqNumber"

			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
				GoTo Get_TourokuDATA_S22_Over
			End If

			' One row per run of equal Groop values in SeqNumber order, with RoomID 500 plus the
			' SeqNumber of the run's first row. Only runs whose first row has Syu 100 carry its
			' Hinban, quantity and price. A leading run with Groop 0 produces no row, since
			' intGrop starts at 0.
			Do Until gdbRD.Read = False
				If intGrop <> CIntSafty(gdbRD("Groop")) Then
					D_C1(p).rec_no = CStr(gdbRD("Groop"))
					D_C1(p).Keitou = gdbRD("BaseName").ToString
					D_C1(p).RoomName = ""
					D_C1(p).RoomID = 500 + gdbRD("SeqNumber")
					D_C1(p).kisyu_no = 1

					If CIntSafty(gdbRD("Syu").ToString) <> 100 Then
						D_C1(p).Hinban = ""
						D_C1(p).daisu = 1
						D_C1(p).keisiki = ""
						D_C1(p).tanka = 0
						D_C1(p).tankaDef = 0
					Else
						D_C1(p).Hinban = gdbRD("Hinban").ToString
						D_C1(p).daisu = gdbRD("Daisu")

						D_C1(p).keisiki = gdbRD("BaseName").ToString
						D_C1(p).tanka = CalcTaskPrice(gdbRD("Tanka"))

						D_C1(p).tankaDef = gdbRD("Tanka")
					End If

					p = p + 1

					intGrop = gdbRD("Groop")
				End If

			Loop
Get_TourokuDATA_S22_Over: 
			gdbRD.Close()

			'ダクト計算書の後ろの5行
			For q = p To UBound(D_C1) - 1


				' Slots from p up to, but not including, the last index are blanked; the last slot
				' keeps what ReDim gave it.
				D_C1(q).rec_no = CStr(0)
				D_C1(q).Keitou = ""
				D_C1(q).RoomName = ""
				D_C1(q).RoomID = 0
				D_C1(q).kisyu_no = 0
				D_C1(q).Hinban = ""
				D_C1(q).daisu = 0
				D_C1(q).keisiki = ""
				D_C1(q).tanka = 0
			Next q

		Else
			'旧計算方法

			'改良ダクト表の場合
			'通常ダクト表とデータ区分が異るため
			'Formに対応する方で呼んでいる。

			intRecCnt = 0

			gcmd.CommandText = "select * from tblHinbanK order by GroopNo"

			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
				GoTo Get_TourokuDATA_K1_Over
			End If


			Do Until gdbRD.Read = False
				intRecCnt = intRecCnt + 1
			Loop
Get_TourokuDATA_K1_Over: 
			gdbRD.Close()

			'+20040824
			intRecCnt = intRecCnt + 1
			'2004/08/24 +

			'ﾀﾞｸﾄ用部材(空調)
			intRecCnt = intRecCnt + 1

			intRecCnt1 = 0
			gcmd.CommandText = "select * from tblEstimateNew  order by SeqNumber"

			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
				GoTo Get_TourokuDATA_K11_Over
			End If

			Do Until gdbRD.Read = False
				intRecCnt1 = intRecCnt1 + 1
			Loop
Get_TourokuDATA_K11_Over: 
			gdbRD.Close()

			intRecCnt = intRecCnt + intRecCnt1

			'電材始まり
			intRecCnt1 = 0
			gcmd.CommandText = "select * from tblBuzaiD " & _
														" WHERE HontID>=1000" & _
														" ORDER BY HontID"

			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
				GoTo Get_TourokuDATA_S12_Over
			End If
			Do Until gdbRD.Read = False
				intRecCnt1 = intRecCnt1 + 1
			Loop
Get_TourokuDATA_S12_Over: 
			gdbRD.Close()

			' Example: 20 tblHinbanK rows, 3 tblEstimateNew rows and 6 tblBuzaiD rows from HontID
			' 1000 give 20+1+1+3+6+5 = 36, so D_C1 runs 0 to 36. The two single +1s match the
			' fixed 310 and 311 rows added below.
			intRecCnt = intRecCnt + intRecCnt1 + 5

			ReDim D_C1(intRecCnt)

			r = 0
			p = 0

			intWork = -1
			KikiFlg = 0

			' D_C1_SetNew fills the first rows, and its return value is used as the count of
			' filled rows and therefore the next free index.
			p = D_C1_SetNew()

			Dim i As Short
			Dim KijunCol As Short
			Dim SofusyaCnt As Short
			Dim SofusyaCnt2 As Short

			KijunCol = 0
			SofusyaCnt = 0
			SofusyaCnt2 = 0

			For i = 0 To p - 1
				' rec_no of each of those rows is read as a HontID. The first tblBuzaiD row with
				' Kigou D or V for it supplies RoomName when that column is not blank.
				KijunCol = CShort(D_C1(i).rec_no)

				' Whichever value IsPAC_Set returns, both branches run the same lookup.
				SofusyaCnt2 = basKikiFlg_N.IsPAC_Set(GetKikiFlg_N(D_C1(i).Hinban))

				If SofusyaCnt2 = 1 Then
					gcmd.CommandText = "select * from tblBuzaiD " & _
																" WHERE HontID=" & KijunCol & _
																" AND (Kigou='D' or Kigou='V')" & _
																" ORDER BY HontID,BuzaiID"

					gdbRD = gcmd.ExecuteReader
					If gdbRD.HasRows = False Then
						GoTo Get_TourokuDATA_S14_Over
					End If

					Do Until gdbRD.Read = False

						If Trim(gdbRD("RoomName").ToString) <> "" Then
							D_C1(i).RoomName = gdbRD("RoomName").ToString
						End If

						Exit Do
					Loop

Get_TourokuDATA_S14_Over: 
					gdbRD.Close()

				Else

					gcmd.CommandText = "select * from tblBuzaiD " & _
																" WHERE HontID=" & KijunCol & _
																" AND (Kigou='D' or Kigou='V')" & _
																" ORDER BY HontID,BuzaiID"

					gdbRD = gcmd.ExecuteReader
					If gdbRD.HasRows = False Then
						GoTo Get_TourokuDATA_S9_Over
					End If

					Do Until gdbRD.Read = False

						If Trim(gdbRD("RoomName").ToString) <> "" Then
							D_C1(i).RoomName = gdbRD("RoomName").ToString
						End If

						Exit Do
					Loop

Get_TourokuDATA_S9_Over: 
					gdbRD.Close()

				End If

			Next

			'電材の品番入れる
			intHontID = 0
			' Electrical rows: one per distinct HontID from 1000 upward, excluding Kigou R. They
			' are in HontID order, so a change of HontID starts a new row. FloorID selects both
			' the DakutKei label and the stored FloorID; when FloorID is 0, ZumenID is used
			' instead.
			gcmd.CommandText = "select * from tblBuzaiD " & _
														" WHERE HontID>=1000 AND Kigou<>'R'" & _
														" ORDER BY HontID,BuzaiID"
			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
				GoTo Get_TourokuDATA_S5_Over
			End If

			Do Until gdbRD.Read = False
				If intHontID <> gdbRD("HontID") Then
					D_C1(p).rec_no = CStr(gdbRD("HontID"))
					If CIntSafty(gdbRD("FloorID").ToString) <> 0 Then
						intCST = CIntSafty(gdbRD("FloorID").ToString)
						' FloorID 3 gives DakutKei(2). An index outside 0 to 9 raises an error and
						' goes to the error handler.
						D_C1(p).Keitou = DakutKei(intCST - 1)
					Else
						D_C1(p).Keitou = DakutKei(CDbl(gdbRD("ZumenID").ToString) - 1)
					End If
					D_C1(p).RoomName = Trim(gdbRD("RoomName").ToString)
					D_C1(p).RoomID = 200
					D_C1(p).kisyu_no = 50
					D_C1(p).Hinban = ""
					D_C1(p).daisu = 1
					D_C1(p).keisiki = ""
					D_C1(p).tanka = 0
					D_C1(p).tankaDef = 0
					D_C1(p).furyo = 0
					If CIntSafty(gdbRD("FloorID").ToString) <> 0 Then
						D_C1(p).FloorID = CIntSafty(gdbRD("FloorID").ToString)
					Else

						D_C1(p).FloorID = CIntSafty(gdbRD("ZumenID").ToString)
					End If
					' KikiType 200 is shared by all electrical rows, which lets adjacent ones
					' merge under form pattern 2.
					KikiType = 200
					D_C1(p).KikiType = KikiType
					'2004.06.24 add start
					D_C1(p).strHontID = gdbRD("HontID")
					'2004.06.24 add end
					intHontID = gdbRD("HontID")
					p = p + 1
				End If
			Loop
Get_TourokuDATA_S5_Over: 
			gdbRD.Close()

			'+20040824
			'ﾀﾞｸﾄ用部材
			D_C1(p).rec_no = CStr(310)
			D_C1(p).Keitou = "ﾀﾞｸﾄ用部材"
			D_C1(p).RoomName = ""
			D_C1(p).RoomID = 310
			D_C1(p).kisyu_no = 50
			D_C1(p).Hinban = "Duct"
			D_C1(p).daisu = 1
			D_C1(p).keisiki = "ダクト用部材"
			D_C1(p).tanka = 0
			D_C1(p).tankaDef = 0
			D_C1(p).FloorID = 10
			KikiType = 310
			D_C1(p).KikiType = KikiType
			D_C1(p).strHontID = CStr(310)
			p = p + 1
			'2004/08/24 +

			'20040824
			'ﾀﾞｸﾄ用部材(空調)
			D_C1(p).rec_no = CStr(311)
			D_C1(p).Keitou = "ﾀﾞｸﾄ用部材(空調)"
			D_C1(p).RoomName = ""
			D_C1(p).RoomID = 311
			D_C1(p).kisyu_no = 50
			D_C1(p).Hinban = "Duct"
			D_C1(p).daisu = 1
			D_C1(p).keisiki = "ダクト用部材(空調)"
			D_C1(p).tanka = 0
			D_C1(p).tankaDef = 0
			D_C1(p).FloorID = 10
			KikiType = 311

			D_C1(p).KikiType = KikiType
			D_C1(p).strHontID = CStr(311)
			p = p + 1
			'2004/08/24

			'その他部材の発生
			intGrop = 0
			intWork = 0
			' Other-material groups work as in the other path but come from tblBuzaiK, with
			' kisyu_no 50, Hinban "Duct", and the group number reused as KikiType and strHontID.
			gcmd.CommandText = "select * from tblBuzaiK " & _
														" WHERE (RoomID>=400 and RoomID<500)" & _
														" ORDER BY RoomID,Syu"
			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
				GoTo Get_TourokuDATA_S_Sonota_Over
			End If

			Do Until gdbRD.Read = False
				buf = gdbRD("RoomID").ToString
				intGrop = CIntSafty(buf)
				If intGrop = 0 Then
					intGrop = 400
				End If
				If intGrop <> intWork Then
					D_C1(p).rec_no = CStr(intGrop)
					D_C1(p).Keitou = "その他部材"
					D_C1(p).RoomName = ""
					D_C1(p).RoomID = intGrop
					D_C1(p).kisyu_no = 50
					D_C1(p).Hinban = "Duct"
					D_C1(p).daisu = 1
					D_C1(p).keisiki = "その他部材"
					D_C1(p).tanka = 0
					D_C1(p).tankaDef = 0
					D_C1(p).FloorID = 10
					KikiType = intGrop
					D_C1(p).KikiType = KikiType
					D_C1(p).strHontID = CStr(intGrop)
					p = p + 1
				End If
				intWork = intGrop
			Loop


Get_TourokuDATA_S_Sonota_Over: 
			gdbRD.Close()

			'ダクト計算書のグループで合計したものを元に戻す
			intGrop = 0
			gcmd.CommandText = "select * from tblEstimateNew" & _
														 " order by SeqNumber"
			gdbRD = gcmd.ExecuteReader
			If gdbRD.HasRows = False Then
				GoTo Get_TourokuDATA_S42_Over
			End If

			' Estimate groups work as in the other path, except that a PAC_Flg of 1 moves RoomID
			' from 500+SeqNumber to 600+SeqNumber. That RoomID is also stored as KikiType, and
			' strHontID keeps the Groop value.
			Do Until gdbRD.Read = False
				If intGrop <> CIntSafty(gdbRD("Groop")) Then
					D_C1(p).rec_no = CStr(gdbRD("Groop"))
					D_C1(p).Keitou = gdbRD("BaseName")
					D_C1(p).RoomName = ""
					D_C1(p).RoomID = 500 + gdbRD("SeqNumber")
					'2004/08/31 STR
					If CIntSafty(gdbRD("PAC_Flg").ToString) = 1 Then
						D_C1(p).RoomID = 600 + gdbRD("SeqNumber")
					End If
					'2004/08/31 +
					D_C1(p).kisyu_no = 1

					If CIntSafty(gdbRD("Syu").ToString) <> 100 Then
						D_C1(p).Hinban = ""
						D_C1(p).daisu = 1
						D_C1(p).keisiki = ""
						D_C1(p).tanka = 0
						D_C1(p).tankaDef = 0
					Else
						D_C1(p).Hinban = gdbRD("Hinban")
						D_C1(p).daisu = gdbRD("Daisu")
						D_C1(p).keisiki = gdbRD("BaseName")
						D_C1(p).tanka = CalcTaskPrice(gdbRD("Tanka"))
						D_C1(p).tankaDef = gdbRD("Tanka")
					End If

					D_C1(p).FloorID = 10
					KikiType = D_C1(p).RoomID
					D_C1(p).KikiType = KikiType
					D_C1(p).strHontID = gdbRD("Groop")
					p = p + 1
				End If

				' Unlike the other path, intGrop is updated on every row and goes through
				' CIntSafty.
				intGrop = CIntSafty(gdbRD("Groop"))

			Loop
Get_TourokuDATA_S42_Over: 
			gdbRD.Close()

			'ダクト計算書の後ろの5行
			For q = p To UBound(D_C1) - 1
				D_C1(q).rec_no = CStr(0)
				D_C1(q).Keitou = ""
				D_C1(q).RoomName = ""
				D_C1(q).RoomID = 0
				D_C1(q).kisyu_no = 0
				D_C1(q).Hinban = ""
				D_C1(q).daisu = 0
				D_C1(q).keisiki = ""
				D_C1(q).tanka = 0
				D_C1(q).FloorID = 0
				D_C1(q).KikiType = 0
				D_C1(q).strHontID = ""
			Next q

		End If

		' Form pattern 2 only: rows 0 to p-1 are written to tblKikiCalc keyed by CntNo, then read
		' back in CntNo order and merged into D_C1.
		If mintFormPtn = 2 Then
			gcmdEst.CommandText = "DELETE * FROM tblKikiCalc"
			gcmdEst.ExecuteNonQuery()

			strSyo = ""
			For q = 0 To p - 1
				' Each row is inserted with just its CntNo and then filled by an UPDATE on that
				' CntNo.
				gcmdEst.CommandText = "INSERT INTO tblKikiCalc (CntNo) values(" & "'" & CStr(q) & "')"
				gcmdEst.ExecuteNonQuery()

				' Text fields use OleDb positional ? markers, so the AddWithValue calls must keep
				' the marker order: Keitou, RoomName, Hinban, Keisiki. Numeric fields are
				' concatenated into the SQL directly.
				gcmdEst.Parameters.Clear()
				gcmdEst.CommandText = "UPDATE tblKikiCalc SET Rec_no=" & D_C1(q).rec_no
				gcmdEst.CommandText = gcmdEst.CommandText & " ,Keitou=?"
				gcmdEst.Parameters.AddWithValue("Keitou", If(D_C1(q).Keitou, ""))
				gcmdEst.CommandText = gcmdEst.CommandText & " ,RoomName=?"
				gcmdEst.Parameters.AddWithValue("RoomName", If(D_C1(q).RoomName, ""))
				gcmdEst.CommandText = gcmdEst.CommandText & " ,RoomID=" & CStr(D_C1(q).RoomID)
				gcmdEst.CommandText = gcmdEst.CommandText & " ,Kisyu_no=" & CStr(D_C1(q).kisyu_no)
				strSyo = D_C1(q).Hinban
				' Rows with RoomID below 200 store the Hinban of the first tblHinbanK row whose
				' GroopNo equals rec_no; when none matches, they keep the row's own Hinban.
				If D_C1(q).RoomID < 200 Then
					gcmd.CommandText = "select * from tblHinbanK" & _
																" WHERE GroopNo=" & D_C1(q).rec_no
					gdbRD = gcmd.ExecuteReader
					If gdbRD.HasRows = False Then
						GoTo Get_TourokuDATA_S5_Over7
					End If

					Do Until gdbRD.Read = False

						strSyo = gdbRD("Hinban").ToString
						Exit Do
					Loop
Get_TourokuDATA_S5_Over7: 
					gdbRD.Close()

				End If
				gcmdEst.CommandText = gcmdEst.CommandText & " ,Hinban=?"
				gcmdEst.Parameters.AddWithValue("Hinban", If(strSyo, ""))
				gcmdEst.CommandText = gcmdEst.CommandText & " ,Daisu=" & CStr(D_C1(q).daisu)
				gcmdEst.CommandText = gcmdEst.CommandText & " ,Keisiki=?"
				gcmdEst.Parameters.AddWithValue("Keisiki", If(D_C1(q).keisiki, ""))
				gcmdEst.CommandText = gcmdEst.CommandText & " ,Tanka=" & CStr(D_C1(q).tanka)
				gcmdEst.CommandText = gcmdEst.CommandText & " ,FloorID=" & CStr(D_C1(q).FloorID)
				'2004.06.24 add start
				gcmdEst.CommandText = gcmdEst.CommandText & " ,KikiType=" & D_C1(q).KikiType
				' strHontID is stored as a number through CIntSafty.
				gcmdEst.CommandText = gcmdEst.CommandText & " ,HontID=" & CIntSafty(D_C1(q).strHontID)
				'2004.06.24 add end

				gcmdEst.CommandText = gcmdEst.CommandText & " WHERE CntNo=" & CStr(q)
				gcmdEst.ExecuteNonQuery()
				gcmdEst.Parameters.Clear()
			Next

			'一つにまとめたデータを元に戻す
			intFloor = 0
			intKikiType = 0
			strHinban = ""
			strRoomName = ""
			intHontID = 0
			strHontID = ""
			intDaisu = 0
			KenFlg = 0
			p = 0
			gcmdEst.CommandText = "select * from tblKikiCalc" & _
															  " ORDER BY CntNo"
			gdbRDEst = gcmdEst.ExecuteReader
			If gdbRDEst.HasRows = False Then
				GoTo Get_TourokuDATA_S5_Over3
			End If

			Do Until gdbRDEst.Read = False
				If p = 0 Then
					intFloor = CIntSafty(gdbRDEst("FloorID").ToString)
					intKikiType = CIntSafty(gdbRDEst("KikiType").ToString)
					strHinban = Trim(gdbRDEst("Hinban").ToString)
					strRoomName = Trim(gdbRDEst("RoomName").ToString)
					intHontID = CIntSafty(gdbRDEst("HontID").ToString)
					strHontID = CStr(intHontID)
					intDaisu = CIntSafty(gdbRDEst("Daisu").ToString)

					KenFlg = 0
				Else
					KenFlg = 0
					' A row merges into the previous output row only when FloorID, KikiType,
					' trimmed RoomName and trimmed Hinban all match it, so only adjacent
					' duplicates combine. Example: CntNo 3 and 4 with floor 2, KikiType 200, the
					' same room and Hinban, Daisu 1 and 2, and HontID 1001 and 1002 become one row
					' with daisu 3 and strHontID "1001,1002".
					If intFloor = CIntSafty(gdbRDEst("FloorID").ToString) Then
						If intKikiType = CIntSafty(gdbRDEst("KikiType").ToString) Then
							If strRoomName = Trim(gdbRDEst("RoomName").ToString) Then
								If strHinban = Trim(gdbRDEst("Hinban").ToString) Then
									KenFlg = 1
									intDaisu = intDaisu + CIntSafty(gdbRDEst("Daisu").ToString)
									' Built from the already-merged row's list, so a run of three
									' rows gives "a,b,c".
									strHontID = D_C1(p - 1).strHontID + "," + gdbRDEst("HontID").ToString
								End If
							End If
						End If
					End If
					If KenFlg = 0 Then
						intDaisu = CIntSafty(gdbRDEst("Daisu").ToString)
						strHontID = gdbRDEst("HontID").ToString
						intFloor = CIntSafty(gdbRDEst("FloorID").ToString)
						intKikiType = CIntSafty(gdbRDEst("KikiType").ToString)
						strHinban = Trim(gdbRDEst("Hinban").ToString)
						strRoomName = Trim(gdbRDEst("RoomName").ToString)
						intHontID = CIntSafty(gdbRDEst("HontID").ToString)
						strHontID = CStr(intHontID)
						intDaisu = CIntSafty(gdbRDEst("Daisu").ToString)
					End If
				End If

				' Case 0 starts a new output row at p, compacting D_C1 from index 0. Overwriting
				' is possible because values now come from tblKikiCalc, not from D_C1.
				Select Case KenFlg

					Case 0
						D_C1(p).rec_no = CStr(CIntSafty(gdbRDEst("Rec_no").ToString))
						D_C1(p).Keitou = Trim(gdbRDEst("Keitou").ToString)
						D_C1(p).RoomName = Trim(gdbRDEst("RoomName").ToString)
						D_C1(p).RoomID = CIntSafty(gdbRDEst("RoomID").ToString)
						D_C1(p).kisyu_no = CIntSafty(gdbRDEst("Kisyu_no").ToString)
						' Rows with RoomID below 200 have their stored Hinban passed through
						' GetHinban_P; other rows keep the trimmed text.
						If D_C1(p).RoomID < 200 Then
							D_C1(p).Hinban = GetHinban_P(gdbRDEst("Hinban").ToString)
						Else
							D_C1(p).Hinban = Trim(gdbRDEst("Hinban").ToString)
						End If
						D_C1(p).daisu = CIntSafty(gdbRDEst("Daisu").ToString)
						D_C1(p).keisiki = Trim(gdbRDEst("Keisiki").ToString)
						D_C1(p).tanka = CLngSafty(gdbRDEst("Tanka").ToString)
						D_C1(p).FloorID = CIntSafty(gdbRDEst("FloorID").ToString)
						D_C1(p).KikiType = CIntSafty(gdbRDEst("KikiType").ToString)
						D_C1(p).strHontID = strHontID
						p = p + 1

					Case 1
						' Case 1 updates only the quantity and HontID list of the previous output
						' row; its other fields stay as first written.
						D_C1(p - 1).daisu = intDaisu
						D_C1(p - 1).strHontID = strHontID

				End Select


			Loop
Get_TourokuDATA_S5_Over3: 
			gdbRDEst.Close()


			'残りを0クリアー
			For q = p To UBound(D_C1) - 1
				' Slots left after compaction are blanked, except the last index.
				D_C1(q).rec_no = CStr(0)
				D_C1(q).Keitou = ""
				D_C1(q).RoomName = ""
				D_C1(q).RoomID = 0
				D_C1(q).kisyu_no = 0
				D_C1(q).Hinban = ""
				D_C1(q).daisu = 0
				D_C1(q).keisiki = ""
				D_C1(q).tanka = 0
				D_C1(q).FloorID = 0
				D_C1(q).KikiType = 0
				D_C1(q).strHontID = ""
			Next

		End If

		Get_TourokuDATA = True
		On Error GoTo 0
		Exit Function

Get_TourokuDATA_Err: 
		' When ErrMsg returns True, the handler is switched off and execution resumes after the
		' failing statement, so the function can still end up returning True; otherwise it returns
		' False.
		If ErrMsg(Err.Number, "Get_TourokuDATA") Then
			On Error GoTo 0
			Resume Next
		End If
		Get_TourokuDATA = False
		On Error GoTo 0
		Exit Function

	End Function
End Module
