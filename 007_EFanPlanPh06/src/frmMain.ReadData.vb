' Loads the form's C1FlexGrid grids and shape collections through a fixed chain of reader calls,
' then cross-links their rows so later steps see consistent values. Between reads, ReadData
' matches flexSystem, flexBuzai, flexRoom, flexPoint and flexKouseiPAC rows by chamber ID, Pos or
' RoomID, copying fan counts, 画面KBN and 画面系統ID, ApplyKbn and air counts between them. It also
' fills gsngKigouRatio06 per ZumenID, builds room rectangles in mcolZukeisRoomArea and sets
' mintDuctCalc from two tables, all through the shared gcmd and gdbRD. A checked reader that
' returns False stops the load, and the method returns False.
Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Returns True only when the end is reached; each early Exit Function leaves the default
	''' False. Later steps depend on earlier ones: the fix-ups need flexSystem and flexBuzai filled
	''' first, and the flexKouseiPAC filter needs flexBuzai's KikiFlg_N column.
	''' </summary>
	Private Function ReadData() As Boolean
		
		chkGrilDataConv()
		' Lets the form process pending messages between load stages; the same call recurs after
		' most reads below.
		System.Windows.Forms.Application.DoEvents()
		
		Dim intRow As Short
		
		If Not ReadHontaiData(flexSystem) Then
			Exit Function
		End If
		System.Windows.Forms.Application.DoEvents()
		
		If Not ReadBuzaiData(flexBuzai) Then
			Exit Function
		End If
		
		Dim lngChamberID As Integer
        Dim intIndex As Short
		lngChamberID = 0
		intIndex = 0
		' Row 0 is the header, so data rows start at 1. FindRow matches the whole cell text from
		' row 1 without wrapping and returns the first matching flexBuzai row or -1, so only that
		' first row supplies the FanCnt.
		For intRow = 1 To flexSystem.Rows.Count - 1
            lngChamberID = flexSystem.Item(intRow, 計算書.KairoIndex.ChamberID)
            intIndex = flexBuzai.FindRow(CStr(lngChamberID), 1, BuzaiIndex.計算書部材ID, False, True, False)
            '計算書データの部材IDで計算書再作成の部材を探し、FanCntを代入する
            If -1 <> intIndex Then
                flexSystem.Item(intRow, 計算書.KairoIndex.kairoFanCnt) = flexBuzai.Item(intIndex, BuzaiIndex.FanCnt)
            End If
		Next 
		
		Dim intAreaNo As Short
		Dim intApplyKbn As Short
        ' Declared Integer so that room IDs above 32,767 fit.
        Dim lngRoomID As Integer
		Dim intPos As Short
		Dim strKikiFlg As String
		Dim strSystemName As String
		intAreaNo = 0
		intApplyKbn = 0
		strSystemName = ""
		strKikiFlg = ""
		lngRoomID = 0
		intPos = 0
		' Sets 画面KBN and 画面系統ID on flexBuzai rows. Only rows whose KikiFlg is in the list below,
		' with AreaNo 0 or 1 and ApplyKbn 0, are touched; every other row keeps what ReadBuzaiData
		' loaded.
		For intRow = 1 To flexBuzai.Rows.Count - 1
			intAreaNo = CIntSafty(flexBuzai.Item(intRow, BuzaiIndex.AreaNo))
			intApplyKbn = CIntSafty(flexBuzai.Item(intRow, BuzaiIndex.ApplyKbn))
            strKikiFlg = Trim(flexBuzai.Item(intRow, BuzaiIndex.KikiFlg))
            lngChamberID = flexBuzai.Item(intRow, BuzaiIndex.計算書部材ID)
            intPos = flexBuzai.Item(intRow, BuzaiIndex.Pos)
            lngRoomID = CIntSafty(flexBuzai.Item(intRow, BuzaiIndex.RoomID))
			
			Select Case strKikiFlg
				Case "D", "V", "A", "H", "G", "E", "F", "X", "Y", "v", "h", "a"
					If ((intAreaNo = 0) Or (intAreaNo = 1)) And (intApplyKbn = 0) Then
						
						' Flags D, V and v are matched to a flexSystem row by ChamberID; the other
						' listed flags are matched through Pos in the Else branch.
						If strKikiFlg = "D" Or strKikiFlg = "V" Or strKikiFlg = "v" Then
                            intIndex = flexSystem.FindRow(CStr(lngChamberID), 1, 計算書.KairoIndex.ChamberID, False, True, False)

                            If intIndex <> -1 Then '系統名称索引
                                strSystemName = Trim(flexSystem.Item(intIndex, 計算書.KairoIndex.系統名称))

                                ' Only 個別 gives 画面KBN 0 and 画面系統ID 2; every other name, including
                                ' 局所, 空調 and PAC, gives 1 and 51.
                                Select Case strSystemName
									
                                    Case "個別"
										'画面の区分を個別に変更
                                        flexBuzai.Item(intRow, BuzaiIndex.画面KBN) = 0
                                        flexBuzai.Item(intRow, BuzaiIndex.画面系統ID) = 2
                                    Case "局所"
										'画面の区分を局所に変更
                                        flexBuzai.Item(intRow, BuzaiIndex.画面KBN) = 1
                                        flexBuzai.Item(intRow, BuzaiIndex.画面系統ID) = 51
                                    Case "空調"
                                        flexBuzai.Item(intRow, BuzaiIndex.画面KBN) = 1
                                        flexBuzai.Item(intRow, BuzaiIndex.画面系統ID) = 51
                                    Case "PAC"
                                        flexBuzai.Item(intRow, BuzaiIndex.画面KBN) = 1
                                        flexBuzai.Item(intRow, BuzaiIndex.画面系統ID) = 51
                                    Case Else
                                        flexBuzai.Item(intRow, BuzaiIndex.画面KBN) = 1
                                        flexBuzai.Item(intRow, BuzaiIndex.画面系統ID) = 51
                                End Select
                            Else
                                ' No flexSystem row with this ChamberID falls back to 1 and 51.
                                flexBuzai.Item(intRow, BuzaiIndex.画面KBN) = 1
                                flexBuzai.Item(intRow, BuzaiIndex.画面系統ID) = 51
                            End If
                            ' The flexRoom row overrides the flexSystem-based result: when RoomID
                            ' is non-zero and found, that row's SysKbn and SysType replace both
                            ' values.
                            If lngRoomID <> 0 Then
                                intIndex = flexRoom.FindRow(CStr(lngRoomID), 1, 計算書.RoomIndex.RoomID, False, True, False)
                                If intIndex <> -1 Then
                                    flexBuzai.Item(intRow, BuzaiIndex.画面KBN) = flexRoom.Item(intIndex, 計算書.RoomIndex.SysKbn)
                                    flexBuzai.Item(intRow, BuzaiIndex.画面系統ID) = flexRoom.Item(intIndex, 計算書.RoomIndex.SysType)
                                End If
                            End If
						Else
                            ' With Pos 0 no flexSystem lookup is made, so both values stay as
                            ' loaded unless the flexRoom step below replaces them.
                            If intPos <> 0 Then '部材器具Pos変数。OAフィルター換気扇は入っている
                                intIndex = flexSystem.FindRow(CStr(intPos), 1, 計算書.KairoIndex.Pos, False, True, False)
                                If intIndex <> -1 Then
                                    strSystemName = Trim(flexSystem.Item(intIndex, 計算書.KairoIndex.系統名称))
                                    Select Case strSystemName

                                        Case "個別"
                                            flexBuzai.Item(intRow, BuzaiIndex.画面KBN) = 0
                                            flexBuzai.Item(intRow, BuzaiIndex.画面系統ID) = 2
                                        Case "局所"
                                            flexBuzai.Item(intRow, BuzaiIndex.画面KBN) = 1
                                            flexBuzai.Item(intRow, BuzaiIndex.画面系統ID) = 51
                                        Case "空調"
                                            flexBuzai.Item(intRow, BuzaiIndex.画面KBN) = 1
                                            flexBuzai.Item(intRow, BuzaiIndex.画面系統ID) = 51
                                        Case "PAC"
                                            flexBuzai.Item(intRow, BuzaiIndex.画面KBN) = 1
                                            flexBuzai.Item(intRow, BuzaiIndex.画面系統ID) = 51
                                        Case Else
                                            flexBuzai.Item(intRow, BuzaiIndex.画面KBN) = 1
                                            flexBuzai.Item(intRow, BuzaiIndex.画面系統ID) = 51
                                    End Select
                                Else
                                    flexBuzai.Item(intRow, BuzaiIndex.画面KBN) = 1
                                    flexBuzai.Item(intRow, BuzaiIndex.画面系統ID) = 51
                                End If
                            End If
                            ' Same flexRoom override as in the D, V, v branch.
                            If lngRoomID <> 0 Then
                                intIndex = flexRoom.FindRow(CStr(lngRoomID), 1, 計算書.RoomIndex.RoomID, False, True, False)
                                If intIndex <> -1 Then
                                    flexBuzai.Item(intRow, BuzaiIndex.画面KBN) = flexRoom.Item(intIndex, 計算書.RoomIndex.SysKbn)
                                    flexBuzai.Item(intRow, BuzaiIndex.画面系統ID) = flexRoom.Item(intIndex, 計算書.RoomIndex.SysType)
                                End If
                            End If
                        End If
						
					End If
				Case Else
			End Select
			
			'Ｖダクトの場合の局所設定
		Next 
        '-------OAフィルター換気扇のみの場合の任意系統を共用に・・・そこまでするか
        For intRow = 1 To (flexSystem.Rows.Count - 1)
            ' Each flexSystem row still named 共用 is renamed with a number taken from the ApplyKbn
            ' of the first flexBuzai row with its ChamberID. ApplyKbn 0 or 2 is first turned into
            ' 51, and that row's 画面系統ID is set to 51, so 0 gives 共用1; an ApplyKbn of 53 gives 共用3
            ' (53 − 50). Renamed rows no longer equal 共用, so a second pass would skip them.
            If flexSystem.Item(intRow, 計算書.KairoIndex.系統名称) = "共用" Then
                lngChamberID = flexSystem.Item(intRow, 計算書.KairoIndex.ChamberID)
                intIndex = flexBuzai.FindRow(CStr(lngChamberID), 1, BuzaiIndex.計算書部材ID, False, True, False)
                If intIndex <> -1 Then
                    intApplyKbn = CIntSafty(flexBuzai.Item(intIndex, BuzaiIndex.ApplyKbn))
                    If intApplyKbn = 0 Then
                        flexBuzai.Item(intIndex, BuzaiIndex.画面系統ID) = 51
                        intApplyKbn = 51

                    End If
                    If intApplyKbn = 2 Then
                        flexBuzai.Item(intIndex, BuzaiIndex.画面系統ID) = 51
                        intApplyKbn = 51
                    End If
                    flexSystem.Item(intRow, 計算書.KairoIndex.系統名称) = "共用" & CStr(intApplyKbn - 50)
                End If
            End If
        Next intRow

        '-------------
        For intRow = 1 To (flexSystem.Rows.Count - 1)
            ' Copies 画面KBN into OutPutCnt, 画面系統ID into SysMode, and ApplyKbn onto each flexSystem
            ' row. This must follow the two passes above; otherwise flexSystem would carry the
            ' values as first loaded.
            lngChamberID = flexSystem.Item(intRow, 計算書.KairoIndex.ChamberID)
            intIndex = flexBuzai.FindRow(CStr(lngChamberID), 1, BuzaiIndex.計算書部材ID, False, True, False)
            If -1 <> intIndex Then
                flexSystem.Item(intRow, 計算書.KairoIndex.OutPutCnt) = flexBuzai.Item(intIndex, BuzaiIndex.画面KBN)
                flexSystem.Item(intRow, 計算書.KairoIndex.SysMode) = flexBuzai.Item(intIndex, BuzaiIndex.画面系統ID)
                '　OutPutCnt,SysMode共用x不要
                flexSystem.Item(intRow, 計算書.KairoIndex.ApplyKbn) = flexBuzai.Item(intIndex, BuzaiIndex.ApplyKbn)
            End If
        Next intRow
        '----------------------------
		
		Hontai_Sort(flexSystem)
		System.Windows.Forms.Application.DoEvents()
		
		'add 0907
		If ReadPointData(flexPoint) = False Then Exit Function
		System.Windows.Forms.Application.DoEvents()
		
		If ReadConnData(flexConn) = False Then Exit Function
		System.Windows.Forms.Application.DoEvents()
		
		
		If ReadBuzaiDataYuatu(flexBuzaiYuatu) = False Then Exit Function
		System.Windows.Forms.Application.DoEvents()

		If ReadBuzaiDataQhi24(flexBuzaiQhi24) = False Then Exit Function
		System.Windows.Forms.Application.DoEvents()
		
		If ReadBuzaiDataPAC(flexBuzaiPAC) = False Then Exit Function
		System.Windows.Forms.Application.DoEvents()
		
		If ReadKouseiDataPAC(flexKouseiPAC) = False Then Exit Function
		
		Dim strKikiFlg_N As String
        
		strKikiFlg_N = ""
		' Walks from the last row upward because RemoveItem shifts the rows after it, and a
		' downward walk would skip the row that follows each removal. A row is removed when its
		' 計算書部材ID is not found in flexBuzai, or when IsPAC of that flexBuzai row's KikiFlg_N is
		' not 1.
		For intRow = flexKouseiPAC.Rows.Count - 1 To 1 Step -1

            lngChamberID = flexKouseiPAC.Item(intRow, 計算書.KoseiPACIndex.計算書部材ID)
            intIndex = flexBuzai.FindRow(CStr(lngChamberID), 1, BuzaiIndex.計算書部材ID, False, True, False)
            If -1 <> intIndex Then
                strKikiFlg_N = CStr(flexBuzai.Item(intIndex, BuzaiIndex.KikiFlg_N))
                If IsPAC(GetKikiFlg_N(strKikiFlg_N)) <> 1 Then
                    flexKouseiPAC.RemoveItem(intRow)
                End If
            Else
                flexKouseiPAC.RemoveItem(intRow)
            End If
        Next intRow
		System.Windows.Forms.Application.DoEvents()
		
		'add 0907
		If ReadBuzaiDataVHS(flexBuzaiVHS) = False Then Exit Function
		System.Windows.Forms.Application.DoEvents()
		
		If ReadBuzaiDataKitchen(flexBuzaiKitchen) = False Then Exit Function
		System.Windows.Forms.Application.DoEvents()
		
		'add 0909
        ReadZukeiDataD(basFanPlanning.L_W.ZumenID, 0, False, mcolZukeis) '配管図面からの図形の読み込み
		
		Dim intCnt As Short
		Dim strStrings() As String
		Dim lngAirCnt As Integer
		Dim lngSetAirCnt As Integer
		Dim intCnt2 As Short
		Dim intStrCnt As Short
		Dim objZukei As Zukei
		intCnt = 0
		ReDim strStrings(-1)
		lngAirCnt = 0
		lngSetAirCnt = 0
		intCnt2 = 0
		' For flexBuzai rows with KikiFlg R, Gouki A1 and a DsizeW that parses to 0, the air
		' counts come from mcolZukeis. Each shape's strStrings is split on commas: field 6 is
		' compared with the chamber ID, fields 9 and 10 give AirCnt and SetAirCnt, and the first
		' matching shape wins. An AirCnt of 0 leaves both flexBuzai and flexPoint unchanged.
		For intRow = 1 To flexBuzai.Rows.Count - 1
			If flexBuzai.Item(intRow, BuzaiIndex.KikiFlg) = "R" And flexBuzai.Item(intRow, BuzaiIndex.Gouki) = "A1" Then
				If CSngSafty(flexBuzai.Item(intRow, BuzaiIndex.DsizeW)) = 0 Then
					lngChamberID = flexBuzai.Item(intRow, BuzaiIndex.計算書部材ID)
					lngAirCnt = 0
					lngSetAirCnt = 0
					For Each objZukei In mcolZukeis
						intStrCnt = SplitStringByDelimiter(objZukei.strStrings, strStrings, ",")
						If strStrings(6) = lngChamberID Then
							lngAirCnt = CLngSafty(strStrings(9))
							lngSetAirCnt = CLngSafty(strStrings(10))
							Exit For
						End If
					Next
					If lngAirCnt <> 0 Then
						flexBuzai.Item(intRow, BuzaiIndex.AirCnt) = lngAirCnt
						flexBuzai.Item(intRow, BuzaiIndex.SetAirCnt) = lngSetAirCnt
						' FindRow gives the first flexPoint row for this ChamberID. Scanning from
						' there to the last row with a per-row check also updates matching rows
						' that are not adjacent.
						intCnt = flexPoint.FindRow(CStr(lngChamberID), 1, 計算書.PointIndex.ChamberID, False, True, False)
						If intCnt <> -1 Then
							For intCnt2 = intCnt To flexPoint.Rows.Count - 1
								If flexPoint.Item(intCnt2, 計算書.PointIndex.ChamberID) = lngChamberID Then
									flexPoint.Item(intCnt2, 計算書.PointIndex.AirCnt) = lngAirCnt
									flexPoint.Item(intCnt2, 計算書.PointIndex.SetAirCnt) = lngSetAirCnt
								End If
							Next
						End If
					End If
				End If
			End If
		Next

		Dim intZumenNo As Short
		Dim intZumenType As Short
		intZumenNo = 0
		intZumenType = 1
		' For each ZumenID from 1 to ZumenCnt, with ZumenType 1, Value9 of the zktKigouRatio row
		' is stored in the zero-based gsngKigouRatio06, so ZumenID 1 goes to index 0. No row, or a
		' value that parses to 0, stores 1, so a stored ratio is never 0.
		For intZumenNo = 1 To basFanPlanning.L_W.ZumenCnt
			gcmd.CommandText = "select * from tblZukei where ZumenID=" & CStr(intZumenNo) & " AND ZumenType=" & CStr(intZumenType) & " AND ZukeiType='zktKigouRatio'"
			gdbRD = gcmd.ExecuteReader()
			If Not gdbRD.HasRows Then
				gsngKigouRatio06(intZumenNo - 1) = 1
			Else
				Do While gdbRD.Read()
					Select Case gdbRD("ZukeiType").ToString()
						Case "zktKigouRatio"
							gsngKigouRatio06(intZumenNo - 1) = CSngSafty(gdbRD("Value9").ToString())
							If gsngKigouRatio06(intZumenNo - 1) = 0 Then gsngKigouRatio06(intZumenNo - 1) = 1
							Exit Do
					End Select
				Loop
			End If
			' gcmd and gdbRD are shared, so the reader is closed before the command is executed
			' again.
			gdbRD.Close()
		Next
		System.Windows.Forms.Application.DoEvents()

		' Turns each flexRoom row into a type-2 rectangle: origin X1,Y1 and size X2−X1 by Y2−Y1.
		' For example, X1=100, X2=400, Y1=50 and Y2=250 give lngValue5 300 and lngValue6 200, with
		' color cyan and sngValue9 1.
		For intRow = 1 To flexRoom.Rows.Count - 1
			objZukei = New Zukei
			objZukei.intType = 2
			objZukei.strStrings = ""
			objZukei.lngValue1 = flexRoom.Item(intRow, 計算書.RoomIndex.X1)
			objZukei.lngValue2 = flexRoom.Item(intRow, 計算書.RoomIndex.Y1)
			objZukei.lngValue5 = flexRoom.Item(intRow, 計算書.RoomIndex.X2) - flexRoom.Item(intRow, 計算書.RoomIndex.X1)
			objZukei.lngValue6 = flexRoom.Item(intRow, 計算書.RoomIndex.Y2) - flexRoom.Item(intRow, 計算書.RoomIndex.Y1)
			' ColorTranslator.ToOle stores the color as an OLE color integer.
			objZukei.lngValue3 = ColorTranslator.ToOle(Color.Cyan)
			objZukei.sngValue9 = 1
			objZukei.lngGroopNo = 0
			objZukei.lngKikiType = 0
			objZukei.lngDsize = 0
			objZukei.lngDsizePos = 0
			objZukei.strKigou = ""
			objZukei.lngKigouPos = 0
			objZukei.strHinban = ""
			objZukei.lngRoomID = flexRoom.Item(intRow, 計算書.RoomIndex.RoomID)
			objZukei.lngRoomIDSub = 0
			objZukei.intFaceCnt_R = 0
			objZukei.intFaceCnt_L = 0
			objZukei.intFaceCnt_U = 0
			objZukei.intFaceCnt_D = 0
			objZukei.intZumenID = flexRoom.Item(intRow, 計算書.RoomIndex.ZumenID)
			' Rows whose X1 is 0 are not added to mcolZukeisRoomArea.
			If objZukei.lngValue1 = 0 Then
			Else
				mcolZukeisRoomArea.Add(objZukei)
			End If
			' A new Zukei is created on each pass, so every added rectangle is its own object.
			objZukei = Nothing
		Next

		Dim intHinbanK As Short
		Dim intBuzaiK As Short
		intHinbanK = 0
		intBuzaiK = 0
		' mintDuctCalc is set to 1 only when both tblHinbanK and tblBuzaiK return at least one
		' row; otherwise this method leaves it unchanged.
		gcmd.CommandText = "select * from tblHinbanK"
		gdbRD = gcmd.ExecuteReader()
		If Not gdbRD.HasRows Then
		Else
			intHinbanK = 1
		End If
		gdbRD.Close()
		gcmd.CommandText = "select * from tblBuzaiK"
		gdbRD = gcmd.ExecuteReader()
		If Not gdbRD.HasRows Then
		Else
			intBuzaiK = 1
		End If
		gdbRD.Close()
		If intHinbanK = 1 And intBuzaiK = 1 Then mintDuctCalc = 1

		' Runs after flexBuzai and flexPoint have received the AirCnt and SetAirCnt values above.
		ChkChamber_SubNo(flexBuzai, flexPoint)
		System.Windows.Forms.Application.DoEvents()

		' ReadKankiData's return value is not tested, whereas a False from ReadLocalData below
		' still makes ReadData return False.
		ReadKankiData(flexRoomK)
		System.Windows.Forms.Application.DoEvents()

		If ReadLocalData(flexLocal) = False Then Exit Function
		ReadData = True
	End Function
End Class
