' Builds the symbol-label parts list in flexKikiList from the room grid on frmMain and several
' database tables. One row is added for each room device whose label caption names a part, and
' each device is remembered by index in parallel arrays. Later passes use those indexes to append
' hood, grille, switch and duct rows tagged with the owning device number. The list is then
' normalised: duct codes are folded, equal parts are merged by summing counts, and zero-count rows
' are dropped. Names, pictures, prices, symbol letters, repeat colouring and sort keys follow, and
' the list is sorted before it is shown again.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class frmSymbolLabel
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The passes run in a fixed order over one shared grid, and later passes read columns written
	''' by earlier ones. Column 22 holds a category code: "D" for a device row, "E" or "F" for
	''' hoods, "A" for grilles, "SW" for switches, or else a duct code. Column 11 holds the part,
	''' column 13 a count, column 18 a type number, column 24 the 1-based index of the owning device
	''' and column 8 the symbol letter. Column 7 is a check cell whose default comes from the
	''' gintLegend_* flags.
	''' </summary>
	Private Sub KikiList_Set()
        Dim intKigouExist As Short
        Dim i As Short
        Dim j As Short
        Dim k As Short
        Dim RoomCnt As Short
        Dim intBeforeDaisu As Short
        Dim intKC As Short
        Dim intRoomID() As Short
        Dim intRoomIDSubArr() As Short
        Dim intKikiFlg() As Integer
        Dim intKikiType() As Integer
        Dim intDaisu() As Integer
        Dim intUnderBar As Short
        Dim intKW_low_Post As Short
        Dim intUpDownKiki_Syukei As Short
        Dim typ As Short
        Dim intKigouNo As Short
        Dim lngKikiFlg As Integer
        Dim intKW_up_Base As Short
        Dim intSplitCnt As Short
        Dim intRoomIDSub As Short
        Dim intTubeRoow As Short
        Dim KeySW As Short
        Dim intNotch As Short
        Dim lngRoomID As Integer
        Dim lngTanka As Integer
        Dim strKigou As String
        Dim strNum As String
        Dim strKikiTanka As String
        Dim strName As String
        Dim strHinban As String
        Dim strMainPN As String
        Dim strCode As String
        Dim strHoodCLR As String
        Dim strKaku As String
        Dim strDuct2 As String
        Dim strMsg As String
        Dim strKikiArr(-1) As String
        Dim strFileName As String
        Dim StrRoomID As String
        Dim strBeforeDuctSyu As String
        Dim intInOut As Short
        Dim intDmpType As Short
        Dim intKW_up As Short
        Dim strKikiZoukei As String
        Dim strKikiHinban As String
        Dim strNotiPipe As String
        Dim intKW_low_Base As Short
        Dim intInOut_Kiki As Short
        Dim intGNum As Short
        Dim intDaisu_Hot As Short
        Dim intGrilleCnt As Short
        Dim strGHinban As String
        Dim strGHinban_INI As String
        Dim strDuctHinbanA1 As String
        Dim strDuctHinbanA2 As String
        Dim strShapeNo As String
        Dim flg As Short
        Dim bytDamperCnt As Integer
        Dim StrDuctSyu0 As String
        Dim StrDuctSyu1 As String
        Dim strDuctSyu As String
        Dim intZumenType As Short
        Dim intHinban_Find_Flg As Short
        Dim intSymbolType As Short
        Dim mstrHinban As String
        Dim strShapeNoKiki As String
        Dim strKigouPos As String
        Dim nrtCnt As Short
        Dim strKigouChr As String
        Dim intInOut_Sort As Short

        intTubeRoow = 0

        ' The five per-device arrays run in parallel, indexed by intKC. Entry n describes the n-th
        ' device row added, and n + 1 is written to column 24 of every row derived from that
        ' device. Indexes 0 to 300 exist, so at most 301 devices can be recorded.
        ReDim intRoomID(300)
        ReDim intRoomIDSubArr(300)
        ReDim intKikiFlg(300)
        ReDim intKikiType(300)
        ReDim intDaisu(300)

        ' intKC counts the devices recorded so far. It is the exclusive upper bound of every later
        ' per-device loop, so entries past it are never read.
        intKC = 0
        lngKikiFlg = 0

        ' Setting the count to 1 keeps only the fixed header row, so data rows start at 1 in every
        ' loop below.
        flexKikiList.Rows.Count = 1

        ' The grid stays hidden during the rebuild and is shown again only after the sort, so the
        ' many single-cell writes are not drawn one by one.
        flexKikiList.Visible = False
        For i = 0 To 300
            intRoomID(i) = 0
            intDaisu(i) = 0
        Next i

        ' Row 0 of the room grid is its header, so rooms are read from row 1.
        For RoomCnt = 1 To frmMain.flexRoomEdit2.Rows.Count - 1
            lngRoomID = CLngSafty(frmMain.flexRoomEdit2.Item(RoomCnt, flexRoomTextMatrixIndex.RoomID))
            intRoomIDSub = CIntSafty(frmMain.flexRoomEdit2.Item(RoomCnt, flexRoomTextMatrixIndex.RoomIDSub))

            ' Room column 11 acts as a flag: True selects base 1 and anything else base 0. This
            ' base feeds the label caption, the KikiType filter on tblHinban and, plus one, column
            ' 18 of the new row.
            If frmMain.flexRoomEdit2(RoomCnt, 11) = True Then
                intKW_up_Base = 1
            Else
                intKW_up_Base = 0
            End If

            strKigou = basZumen.GetLabelBoxCaption(lngRoomID, intRoomIDSub, intKW_up_Base)

            If strKigou <> "" Then
                intSplitCnt = SplitStringByDelimiter(strKigou, strKikiArr, vbCrLf)

                strName = frmMain.flexRoomEdit2.Item(RoomCnt, 4)
                StrRoomID = frmMain.flexRoomEdit2.Item(RoomCnt, 5)
                strCode = strKikiArr(1)
                lngTanka = 0

                typ = frmMain.flexRoomEdit2.Item(RoomCnt, 1)

                ' With RoomIDSub 0 the query matches every sub-room of the room. Only the first
                ' row read supplies Tanka, and no rows leaves it at 0.
                If intRoomIDSub = 0 Then
                    gcmd.CommandText = "select * from tblHinban  WHERE RoomID=" & lngRoomID & " order by RoomID,RoomIDSub"
                Else
                    gcmd.CommandText = "select * from tblHinban  WHERE RoomID=" & lngRoomID & " AND RoomIDSub=" & intRoomIDSub & " order by RoomID,RoomIDSub"
                End If
                ' gcmd and gdbRD are shared by all queries in this method. Each reader is closed
                ' before the command is executed again, and every later pass keeps that order.
                gdbRD = gcmd.ExecuteReader
                If gdbRD.HasRows = False Then
                    lngTanka = 0
                Else
                    Do While gdbRD.Read()
                        lngTanka = gdbRD.Item("Tanka")
                        Exit Do
                    Loop
                End If
                gdbRD.Close()

                strHinban = strKikiArr(0)

                ' A blank or "#" part skips the room before any row is added or intKC moves, so
                ' device indexes stay aligned with the "D" rows.
                If strHinban = "" Or strHinban = "#" Then
                    GoTo nextRoom_S2
                End If

                If strKikiArr(2) = "" Then
                    strNum = "  " & "1"
                Else
                    strNum = "  " & Mid(strKikiArr(2), 3, strKikiArr(2).Length - 2)
                End If

                ' Each room becomes one "D" row. Column 24 gets intKC + 1 so that it equals the j
                ' + 1 written later on rows derived from this device.
                With flexKikiList
                    .Rows.Count = .Rows.Count + 1
                    .Item(.Rows.Count - 1, 9) = strName
                    .Item(.Rows.Count - 1, 10) = StrRoomID
                    .Item(.Rows.Count - 1, 11) = strHinban
                    .Item(.Rows.Count - 1, 12) = strCode
                    .Item(.Rows.Count - 1, 13) = strNum  '設計
                    .Item(.Rows.Count - 1, 14) = lngTanka
                    .Item(.Rows.Count - 1, 17) = typ
                    .Item(.Rows.Count - 1, 18) = intKW_up_Base + 1
                    .Item(.Rows.Count - 1, 21) = frmMain.flexRoomEdit2.Item(RoomCnt, 18)
                    .Item(.Rows.Count - 1, 22) = "D"
                    .Item(.Rows.Count - 1, 23) = ""
                    .Item(.Rows.Count - 1, 24) = intKC + 1
                    .Item(.Rows.Count - 1, 33) = frmMain.flexRoomEdit2.Item(RoomCnt, 31)
                    .Item(.Rows.Count - 1, 34) = frmMain.flexRoomEdit2.Item(RoomCnt, 32)

                    ' Column 23 starts as a copy of column 34, which holds room column 32. It is
                    ' replaced below only when that value is blank.
                    .Item(.Rows.Count - 1, 23) = .Item(.Rows.Count - 1, 34)

                    ' For a blank value, GetNotiPipe supplies the text. For base-1 rooms, a
                    ' matching tbl_Hontai row with a non-zero notch or notchtype turns it into
                    ' "---". Only the first tbl_Hontai row is examined, and no match keeps the
                    ' GetNotiPipe text. The result goes to both column 34 and column 23.
                    If Trim(CStr(.Item(.Rows.Count - 1, 34))) = "" Then
                        strNotiPipe = ""

                        strNotiPipe = basZumen.GetNotiPipe(CLngSafty(lngRoomID), CLngSafty(intRoomIDSub))

                        If intKW_up_Base = 1 Then
                            Dim mcampProduction_New_Plan As Short = 0
                            Dim MstrMainPN_D As String = basSetData.GetMainPN_D(strHinban)

                            ' Replace doubles any single quote so that the MainPN stays inside the
                            ' quoted SQL literal.
                            gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN = '" & Replace(MstrMainPN_D, "'", "''") & "' order by MainPN"

                            gdbRDMst = gcmdMst.ExecuteReader

                            If gdbRDMst.HasRows = False Then
                                mcampProduction_New_Plan = 0
                            Else
                                mcampProduction_New_Plan = 1
                                Do While gdbRDMst.Read()

                                    If CIntSafty(gdbRDMst.Item("notch").ToString) = 0 And CIntSafty(gdbRDMst.Item("notchtype").ToString) = 0 Then
                                        mcampProduction_New_Plan = 0
                                    Else
                                        mcampProduction_New_Plan = 1
                                    End If

                                    Exit Do
                                Loop

                            End If
                            gdbRDMst.Close()

                            If mcampProduction_New_Plan = 1 Then
                                strNotiPipe = "---"
                            End If
                        End If

                        .Item(.Rows.Count - 1, 34) = strNotiPipe
                        .Item(.Rows.Count - 1, 23) = strNotiPipe
                    End If

                    intDmpType = frmMain.flexRoomEdit2.Item(RoomCnt, 22)
                    intInOut = frmMain.flexRoomEdit2.Item(RoomCnt, 23)
                    strKikiHinban = strHinban
                    intKW_up = intKW_up_Base
                    strKikiZoukei = ""

                    ' The hood clearance text in column 36 is filled only for parts whose
                    ' KikiFlg_N passes IsKityou_Kabe_New. On other rows the cell stays unset, and
                    ' the later symbol matching reads it as an empty string after Trim.
                    If IsKityou_Kabe_New(basSetData.GetKikiFlg_N(strKikiHinban)) = 1 Then
                        strKikiZoukei = basZumen.getHoodCLR(strKikiHinban, intDmpType, intInOut, intKW_up)
                        .Item(.Rows.Count - 1, 36) = strKikiZoukei
                    End If
                    ' Column 35 starts as the row's part and is then replaced by the Hinban of
                    ' each matching tblHinban row, so the last row read wins. The device pass near
                    ' the end prefers column 35 over column 11 when it looks up the KikiFlg_N.
                    .Item(.Rows.Count - 1, 35) = .Item(.Rows.Count - 1, 11)

                    gcmd.CommandText = "select * from tblHinban  WHERE RoomID=" & CIntSafty(frmMain.flexRoomEdit2.Item(RoomCnt, flexRoomTextMatrixIndex.RoomID)) & " AND RoomIDSub=" & CIntSafty(frmMain.flexRoomEdit2.Item(RoomCnt, flexRoomTextMatrixIndex.RoomIDSub)) & " AND KikiType=" & intKW_up_Base & " order by RoomID,RoomIDSub"

                    gdbRD = gcmd.ExecuteReader()
                    Do While gdbRD.Read()

                        .Item(.Rows.Count - 1, 35) = gdbRD.Item("Hinban").ToString

                    Loop
                    gdbRD.Close()

                    ' The later passes query tblBuzai, tblHinban, tblDuctPipe and tblDuctPipeMulti
                    ' with these entries. The stored flag is the one taken from the row's HinbanPN
                    ' column, because that assignment comes last.
                    intRoomID(intKC) = frmMain.flexRoomEdit2.Item(RoomCnt, 22)
                    intRoomIDSubArr(intKC) = frmMain.flexRoomEdit2.Item(RoomCnt, 23)
                    intKikiFlg(intKC) = basSetData.GetKikiFlg_N(strHinban)
                    intKikiFlg(intKC) = basSetData.GetKikiFlg_N(.Item(.Rows.Count - 1, ListTextMatrixIndex.mcintListIdx_HinbanPN))
                    intKikiType(intKC) = intKW_up_Base
                    ' intDaisu keeps the device count parsed from the padded count text. The hood
                    ' pass compares tblBuzai counts against twice this value.
                    intDaisu(intKC) = CIntSafty(strNum)
                    intKC += 1
                End With
' This label is reached both by the skip above and by normal flow. A skipped room therefore adds
' no row and does not advance intKC.
nextRoom_S2:
            End If
        Next RoomCnt

        ' Hood pass: each tblBuzai row with Syu=1 for device j becomes a hood row. GetInOut on the
        ' device's KikiFlg_N classifies it: 1 gives a supply hood ("E"), 3 a supply/exhaust hood,
        ' and any other value an exhaust hood, both of those as "F". Column 18 becomes 4 for
        ' supply and 3 otherwise.
        For j = 0 To intKC - 1
            gcmd.CommandText = "select * from tblBuzai WHERE RoomID=" & intRoomID(j) & " AND RoomIDSub=" & intRoomIDSubArr(j) & " AND KikiType=" & intKikiType(j) & " AND Syu=1 ORDER BY RoomID,Syu"

            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read()
                With flexKikiList
                    .Rows.Count = .Rows.Count + 1

                    intTubeRoow = .Rows.Count - 1
                    .Item(intTubeRoow, 11) = gdbRD.Item("HinbanB").ToString
                    .Item(intTubeRoow, 13) = gdbRD.Item("Daisu").ToString '設計

                    intInOut_Kiki = GetInOut(intKikiFlg(j))

                    Select Case intInOut_Kiki
                        Case 1
                            intKW_up_Base = 4 '給気
                            .Item(intTubeRoow, 23) = "給気ﾌｰﾄﾞ"
                            .Item(intTubeRoow, 22) = "E"
                            .Item(intTubeRoow, 19) = Zukei.ZukeiType.zktSymbolHoodSp

                        Case 3
                            intKW_up_Base = 3 '給排
                            .Item(intTubeRoow, 23) = "給排ﾌｰﾄﾞ"
                            .Item(intTubeRoow, 22) = "F"
                            .Item(intTubeRoow, 19) = Zukei.ZukeiType.zktSymbolFan8
                        Case Else
                            intKW_up_Base = 3 '排気
                            .Item(intTubeRoow, 23) = "排気ﾌｰﾄﾞ"
                            .Item(intTubeRoow, 22) = "F"
                            .Item(intTubeRoow, 19) = Zukei.ZukeiType.zktSymbolHoodEx

                    End Select

                    .Item(intTubeRoow, 18) = intKW_up_Base
                    ' gintLegend_hood sets the default tick in check column 7 for hood rows.
                    ' Grilles, switches, ducts and devices use their own gintLegend flag in the
                    ' same way.
                    If gintLegend_hood = 1 Then
                        .SetCellCheck(intTubeRoow, 7, CheckEnum.Checked)
                    Else
                        .SetCellCheck(intTubeRoow, 7, CheckEnum.Unchecked)
                    End If

                    ' The device's 1-based index tags the row, so the column-30 sort key later
                    ' groups it with its device.
                    .Item(intTubeRoow, 24) = j + 1

                    strHinban = Trim(CStr(.Item(intTubeRoow, 11)))
                    lngTanka = GetTanka(strHinban)
                    strFileName = SetPicFile(strHinban)

                    ' A zero price leaves column 14 empty instead of showing 0. The picture file
                    ' name is written either way.
                    If lngTanka <> 0 Then .SetData(intTubeRoow, 14, Format(lngTanka, "###,##0"))

                    .SetData(intTubeRoow, 15, strFileName)

                    intKW_low_Base = intDaisu(j)

                    ' Ceiling or wall units whose tblBuzai count is exactly twice the device count
                    ' are split into a supply row and an exhaust row, each with the device count.
                    ' Example: device count 2 and Daisu 4 turn the current row into a supply hood
                    ' of 2 and add an exhaust hood of 2 with the same part. Parts that pass
                    ' IsKityou_Kabe_New keep the single row classified above.
                    If (IsKityou_Ten(intKikiFlg(j)) = 1 Or IsKityou_Kabe(intKikiFlg(j)) = 1) And CIntSafty(gdbRD.Item("Daisu").ToString) = intKW_low_Base * 2 Then
                        If IsKityou_Kabe_New(intKikiFlg(j)) = 1 Then

                        Else

                            intKW_up_Base = 4 '給気
                            .Item(intTubeRoow, 23) = "給気ﾌｰﾄﾞ"
                            .Item(intTubeRoow, 22) = "E"
                            .Item(intTubeRoow, 19) = Zukei.ZukeiType.zktSymbolHoodSp
                            .Item(intTubeRoow, 13) = intKW_low_Base '設計
                            .Item(intTubeRoow, 18) = intKW_up_Base

                            .Rows.Count = .Rows.Count + 1
                            intTubeRoow = .Rows.Count - 1
                            .Item(intTubeRoow, 11) = gdbRD.Item("HinbanB").ToString

                            intKW_up_Base = 3 '排気
                            .Item(intTubeRoow, 23) = "排気ﾌｰﾄﾞ"
                            .Item(intTubeRoow, 22) = "F"
                            .Item(intTubeRoow, 19) = Zukei.ZukeiType.zktSymbolHoodEx
                            .Item(intTubeRoow, 13) = intKW_low_Base '設計
                            .Item(intTubeRoow, 18) = intKW_up_Base

                            If gintLegend_hood = 1 Then
                                .SetCellCheck(intTubeRoow, 7, CheckEnum.Checked)
                            Else
                                .SetCellCheck(intTubeRoow, 7, CheckEnum.Unchecked)
                            End If

                            .Item(intTubeRoow, 24) = j + 1

                            ' strHinban still holds the part read for the first of the two rows.
                            ' Both rows carry the same HinbanB, so their price and picture match.
                            lngTanka = GetTanka(strHinban)
                            strFileName = SetPicFile(strHinban)

                            If lngTanka <> 0 Then .SetData(intTubeRoow, 14, Format(lngTanka, "###,##0"))

                            .SetData(intTubeRoow, 15, strFileName)
                        End If
                    End If

                End With
            Loop
            gdbRD.Close()

        Next j

        ' Grille pass: for each device, the first tblHinban part gives a MainPN. The first
        ' MstHinS0New row for that MainPN supplies the grille part, grille count, direction ("SA"
        ' means supply), fallback part and fallback count.
        strMainPN = ""

        For j = 0 To intKC - 1

            strHinban = ""

            gcmd.CommandText = "select * from tblHinban WHERE RoomID=" & intRoomID(j) & " AND RoomIDSub=" & intRoomIDSubArr(j) & " AND KikiType=" & intKikiType(j) & " ORDER BY RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader()
            Do While gdbRD.Read()
                strHinban = gdbRD.Item("Hinban").ToString

                Exit Do
            Loop
            gdbRD.Close()
            strMainPN = basSetData.GetMainPN(strHinban)

            lngKikiFlg = intKikiType(j)

            strGHinban = ""
            strDuctHinbanA1 = ""
            strDuctHinbanA2 = ""
            intGNum = 0
            intGrilleCnt = 0
            strGHinban_INI = ""
            intDaisu_Hot = 0

            gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & Replace(strMainPN, "'", "''") & "'"
            gdbRDMst = gcmdMst.ExecuteReader()

            ' With no MstHinS0New row, every grille value keeps its reset state. intGNum is then 0
            ' and both part strings are empty, so no grille row is added for this device.
            If gdbRDMst.HasRows = False Then
            Else
                Do While gdbRDMst.Read()

                    strGHinban = gdbRDMst("GHinban").ToString
                    intGNum = CIntSafty(gdbRDMst("GNum").ToString)

                    If gdbRDMst("wind").ToString = "SA" Then
                        intGrilleCnt = 1
                    Else
                        intGrilleCnt = 0
                    End If

                    strGHinban_INI = gdbRDMst("GHinban_INI").ToString
                    intDaisu_Hot = CIntSafty(gdbRDMst("grille").ToString)

                    Exit Do
                Loop
            End If
            gdbRDMst.Close()

            lngKikiFlg = basSetData.GetKikiFlg_N(strMainPN)

            strShapeNo = ""

            ' The shape number matters in this pass only for "T21", where the grille count comes
            ' from the multi duct-pipe row instead of the master table.
            gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & lngKikiFlg & " order by KikiFlg_N"

            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = False Then
                strShapeNo = ""
            Else
                gdbRDMst.Read()
                strShapeNo = gdbRDMst.Item("ShapeNo").ToString
            End If
            gdbRDMst.Close()

            ' With a positive grille count, the parts come from the first tblDuctPipeMulti row.
            ' When no such row exists, the jump to NotGrilleSet leaves both parts blank, and the
            ' master GHinban is used in their place.
            If intGNum > 0 Then
                gcmd.CommandText = "select * from tblDuctPipeMulti  WHERE RoomID=" & intRoomID(j) & " AND RoomIDSub=" & intRoomIDSubArr(j) & " Order by RoomID,RoomIDSub"

                gdbRD = gcmd.ExecuteReader()

                If gdbRD.HasRows = False Then
                    GoTo NotGrilleSet
                Else
                    Do While gdbRD.Read()
                        strDuctHinbanA1 = gdbRD.Item("HinbanA1").ToString
                        strDuctHinbanA2 = gdbRD.Item("HinbanA2").ToString

                        ' For shapes other than "T21", intGNum keeps the master value, which still
                        ' decides whether a second grille row follows.
                        If strShapeNo = "T21" Then
                            intGNum = CIntSafty(gdbRD("grilleCnt").ToString)
                        End If

                        Exit Do
                    Loop
                End If

NotGrilleSet:
                gdbRD.Close()
                If strDuctHinbanA1 = "" Then
                    strDuctHinbanA1 = strGHinban
                End If

                With flexKikiList

                    ' The first grille row always has count 1. A second row, also with count 1, is
                    ' added only when the grille count is above 1, so a count of 3 yields two
                    ' rows.
                    .Rows.Count = .Rows.Count + 1

                    intTubeRoow = .Rows.Count - 1
                    .Item(intTubeRoow, 11) = strDuctHinbanA1
                    .Item(intTubeRoow, 13) = 1 '設計

                    If intGrilleCnt = 1 Then
                        intKW_up_Base = 4 '給気
                        .Item(intTubeRoow, 23) = "給気ｸﾞﾘﾙ"
                        .Item(intTubeRoow, 22) = "A"
                        .Item(intTubeRoow, 19) = Zukei.ZukeiType.zktSymbolAirOut2
                    Else
                        intKW_up_Base = 3 '排気
                        .Item(intTubeRoow, 23) = "排気ｸﾞﾘﾙ"
                        .Item(intTubeRoow, 22) = "A"
                        .Item(intTubeRoow, 19) = Zukei.ZukeiType.zktSymbolAirIn2
                    End If
                    .Item(intTubeRoow, 18) = intKW_up_Base

                    If gintLegend_grille = 1 Then
                        .SetCellCheck(intTubeRoow, 7, CheckEnum.Checked)
                    Else
                        .SetCellCheck(intTubeRoow, 7, CheckEnum.Unchecked)
                    End If

                    .Item(intTubeRoow, 24) = j + 1

                    strHinban = Trim(CStr(.Item(intTubeRoow, 11)))
                    lngTanka = GetTanka(strHinban)
                    strFileName = SetPicFile(strHinban)

                    If lngTanka <> 0 Then .SetData(intTubeRoow, 14, Format(lngTanka, "###,##0"))

                    .SetData(intTubeRoow, 15, strFileName)

                    If intGNum > 1 Then

                        If strDuctHinbanA2 = "" Then
                            strDuctHinbanA2 = strGHinban
                        End If

                        .Rows.Count = .Rows.Count + 1
                        intTubeRoow = .Rows.Count - 1
                        .Item(intTubeRoow, 11) = strDuctHinbanA2
                        .Item(intTubeRoow, 13) = 1 '設計

                        If intGrilleCnt = 1 Then
                            intKW_up_Base = 4 '給気
                            .Item(intTubeRoow, 23) = "給気ｸﾞﾘﾙ"
                            .Item(intTubeRoow, 22) = "A"
                            .Item(intTubeRoow, 19) = Zukei.ZukeiType.zktSymbolAirOut2
                        Else
                            intKW_up_Base = 3 '排気
                            .Item(intTubeRoow, 23) = "排気ｸﾞﾘﾙ"
                            .Item(intTubeRoow, 22) = "A"
                            .Item(intTubeRoow, 19) = Zukei.ZukeiType.zktSymbolAirIn2
                        End If
                        .Item(intTubeRoow, 18) = intKW_up_Base

                        If gintLegend_grille = 1 Then
                            .SetCellCheck(intTubeRoow, 7, CheckEnum.Checked)
                        Else
                            .SetCellCheck(intTubeRoow, 7, CheckEnum.Unchecked)
                        End If

                        .Item(intTubeRoow, 24) = j + 1

                        strHinban = Trim(CStr(.Item(intTubeRoow, 11)))
                        lngTanka = GetTanka(strHinban)
                        strFileName = SetPicFile(strHinban)

                        If lngTanka <> 0 Then .SetData(intTubeRoow, 14, Format(lngTanka, "###,##0"))

                        .SetData(intTubeRoow, 15, strFileName)
                    End If
                End With
            Else
                ' With no grille count, a row is added only when GHinban is blank and GHinban_INI
                ' is not. Its count is the master grille value, and a count of 0 makes the row
                ' disappear in the removal pass further down.
                If Trim(strGHinban) = "" Then
                    If Trim(strGHinban_INI) <> "" Then

                        With flexKikiList

                            .Rows.Count = .Rows.Count + 1

                            intTubeRoow = .Rows.Count - 1
                            .Item(intTubeRoow, 11) = strGHinban_INI
                            .Item(intTubeRoow, 13) = intDaisu_Hot  '台数

                            If intGrilleCnt = 1 Then
                                intKW_up_Base = 4 '給気
                                .Item(intTubeRoow, 23) = "給気ｸﾞﾘﾙ"
                                .Item(intTubeRoow, 22) = "A"
                                .Item(intTubeRoow, 19) = Zukei.ZukeiType.zktSymbolAirOut2
                            Else
                                intKW_up_Base = 3 '排気
                                .Item(intTubeRoow, 23) = "排気ｸﾞﾘﾙ"
                                .Item(intTubeRoow, 22) = "A"
                                .Item(intTubeRoow, 19) = Zukei.ZukeiType.zktSymbolAirIn2
                            End If
                            .Item(intTubeRoow, 18) = intKW_up_Base

                            If gintLegend_grille = 1 Then
                                .SetCellCheck(intTubeRoow, 7, CheckEnum.Checked)
                            Else
                                .SetCellCheck(intTubeRoow, 7, CheckEnum.Unchecked)
                            End If

                            .Item(intTubeRoow, 24) = j + 1

                            strHinban = Trim(CStr(.Item(intTubeRoow, 11)))
                            lngTanka = GetTanka(strHinban)
                            strFileName = SetPicFile(strHinban)

                            If lngTanka <> 0 Then .SetData(intTubeRoow, 14, Format(lngTanka, "###,##0"))

                            .SetData(intTubeRoow, 15, strFileName)
                        End With
                    End If
                End If
            End If

        Next j

        ' Switch pass: each tblBuzai row with Syu=2 becomes an "SW" row with type 5 and the stored
        ' count. gintLegend_switch sets its check cell.
        For j = 0 To intKC - 1
            gcmd.CommandText = "select * from tblBuzai WHERE RoomID=" & intRoomID(j) & " AND RoomIDSub=" & intRoomIDSubArr(j) & " AND KikiType=" & intKikiType(j) & " AND Syu=2 ORDER BY RoomID,Syu"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read()
                With flexKikiList
                    .Rows.Count = .Rows.Count + 1
                    intTubeRoow = .Rows.Count - 1
                    .Item(intTubeRoow, 11) = gdbRD.Item("HinbanB").ToString
                    .Item(intTubeRoow, 13) = gdbRD.Item("Daisu").ToString '設計

                    .Item(intTubeRoow, 22) = "SW"
                    intKW_up_Base = 5

                    .Item(intTubeRoow, 23) = "ｽｲｯﾁ"
                    .Item(intTubeRoow, 18) = intKW_up_Base

                    If gintLegend_switch = 1 Then
                        .SetCellCheck(intTubeRoow, 7, CheckEnum.Checked)
                    Else
                        .SetCellCheck(intTubeRoow, 7, CheckEnum.Unchecked)
                    End If
                    .Item(intTubeRoow, 24) = j + 1

                    strHinban = Trim(CStr(.Item(intTubeRoow, 11)))
                    lngTanka = GetTanka(strHinban)
                    strFileName = SetPicFile(strHinban)

                    If lngTanka <> 0 Then .SetData(intTubeRoow, 14, Format(lngTanka, "###,##0"))

                    .SetData(intTubeRoow, 15, strFileName)

                End With
            Loop
            gdbRD.Close()

        Next j
        strKikiTanka = ""

        ' Duct pass: a non-blank DuctCode for the device's KikiFlg_N adds a duct row with count 1.
        ' Its category and part columns both hold that code.
        For j = 0 To intKC - 1
            strKikiTanka = ""
            gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & intKikiFlg(j) & " ORDER BY KikiFlg_N"
            gdbRDMst = gcmdMst.ExecuteReader
            Do While gdbRDMst.Read()
                strKikiTanka = gdbRDMst.Item("DuctCode").ToString

                Exit Do
            Loop
            gdbRDMst.Close()

            If strKikiTanka <> "" Then
                With flexKikiList

                    .Rows.Count = .Rows.Count + 1
                    intTubeRoow = .Rows.Count - 1
                    .Item(intTubeRoow, 11) = ""
                    .Item(intTubeRoow, 13) = 1 '設計

                    .Item(intTubeRoow, 22) = strKikiTanka
                    .Item(intTubeRoow, 11) = .Item(intTubeRoow, 22)

                    intKW_up_Base = 5

                    .Item(intTubeRoow, 23) = "ﾀﾞｸﾄ"
                    .Item(intTubeRoow, 18) = intKW_up_Base

                    If gintLegend_duct = 1 Then
                        .SetCellCheck(intTubeRoow, 7, CheckEnum.Checked)
                    Else
                        .SetCellCheck(intTubeRoow, 7, CheckEnum.Unchecked)
                    End If
                    .Item(intTubeRoow, 24) = j + 1

                    .Item(intTubeRoow, 11) = strKikiTanka
                End With
            End If

            ' DuctSw2 from the first tblHinban row decides whether the pipe tables are read, and
            ' IsSizen_Ten forces the value to 1. Any other value skips the pipe tables for this
            ' device.
            bytDamperCnt = 0
            strDuctSyu = ""
            StrDuctSyu1 = ""
            StrDuctSyu0 = ""
            flg = 0

            gcmd.CommandText = "select * from tblHinban WHERE RoomID=" & intRoomID(j) & " AND RoomIDSub=" & intRoomIDSubArr(j) & " AND KikiType=" & intKikiType(j) & " ORDER BY RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader()
            Do While gdbRD.Read()
                bytDamperCnt = gdbRD.Item("DuctSw2").ToString

                Exit Do
            Loop
            gdbRD.Close()

            If IsSizen_Ten(intKikiFlg(j)) = 1 Then
                bytDamperCnt = 1
            End If

            If bytDamperCnt = 1 Then
                strDuctSyu = ""
                StrDuctSyu1 = ""
                StrDuctSyu0 = ""

                ' From the first tblDuctPipe row, a non-blank DuctCode takes priority over Syu.
                ' Errors while reading DuctCode are suppressed between On Error Resume Next and On
                ' Error GoTo 0.
                gcmd.CommandText = "select * from tblDuctPipe WHERE RoomID=" & intRoomID(j) & " AND RoomIDSub=" & intRoomIDSubArr(j) & " ORDER BY RoomID,RoomIDSub"
                gdbRD = gcmd.ExecuteReader()

                Do While gdbRD.Read()

                    strDuctSyu = gdbRD.Item("Syu").ToString

                    On Error Resume Next

                    If gdbRD.Item("DuctCode").ToString <> "" Then
                        strDuctSyu = gdbRD.Item("DuctCode").ToString
                        flg = 1
                    End If

                    On Error GoTo 0

                    Exit Do
                Loop

                gdbRD.Close()

                ' Only when tblDuctPipe gave nothing does tblDuctPipeMulti supply three codes from
                ' its first row. Syu_2 is used for the main row, and Syu_0 and Syu_1 for extra
                ' rows. Each is replaced by the matching DuctCode column when DuctCode_2 is
                ' non-blank.
                If strDuctSyu = "" Then

                    gcmd.CommandText = "select * from tblDuctPipeMulti WHERE RoomID=" & intRoomID(j) & " AND RoomIDSub=" & intRoomIDSubArr(j) & " ORDER BY RoomID,RoomIDSub"
                    gdbRD = gcmd.ExecuteReader()
                    Do While gdbRD.Read()

                        strDuctSyu = gdbRD.Item("Syu_2").ToString
                        StrDuctSyu0 = gdbRD.Item("Syu_0").ToString
                        StrDuctSyu1 = gdbRD.Item("Syu_1").ToString

                        On Error Resume Next

                        If gdbRD.Item("DuctCode_2").ToString <> "" Then
                            strDuctSyu = gdbRD.Item("DuctCode_2").ToString
                            StrDuctSyu0 = gdbRD.Item("DuctCode_0").ToString
                            StrDuctSyu1 = gdbRD.Item("DuctCode_1").ToString
                            flg = 1
                        End If

                        On Error GoTo 0

                        Exit Do
                    Loop
                    gdbRD.Close()
                End If

                ' If the KikiFlg DuctCode already added a row, intTubeRoow still points at it and
                ' its code is replaced by strDuctSyu. Otherwise a new duct row is added first. For
                ' one device, the pipe-table code therefore wins: KikiFlg code "C0" with pipe code
                ' "C1" leaves a single duct row holding "C1".
                If strDuctSyu <> "" Then

                    If strKikiTanka = "" Then
                        With flexKikiList

                            .Rows.Count = .Rows.Count + 1
                            intTubeRoow = .Rows.Count - 1
                            .Item(intTubeRoow, 11) = ""
                            .Item(intTubeRoow, 13) = 1  '設計

                            .Item(intTubeRoow, 22) = strKikiTanka
                            .Item(intTubeRoow, 11) = .Item(intTubeRoow, 22)

                            intKW_up_Base = 5

                            .Item(intTubeRoow, 23) = "ﾀﾞｸﾄ"
                            .Item(intTubeRoow, 18) = intKW_up_Base

                            If gintLegend_duct = 1 Then
                                .SetCellCheck(intTubeRoow, 7, CheckEnum.Checked)
                            Else
                                .SetCellCheck(intTubeRoow, 7, CheckEnum.Unchecked)
                            End If

                            .Item(intTubeRoow, 24) = j + 1
                        End With
                    End If

                    With flexKikiList

                        .Item(intTubeRoow, 22) = strDuctSyu
                        .Item(intTubeRoow, 11) = strDuctSyu
                    End With
                End If

                ' The Syu_0 and Syu_1 codes each add their own duct row with count 1, tagged with
                ' the same device index.
                If StrDuctSyu0 <> "" Then
                    With flexKikiList

                        .Rows.Count = .Rows.Count + 1
                        intTubeRoow = .Rows.Count - 1
                        .Item(intTubeRoow, 11) = ""
                        .Item(intTubeRoow, 13) = 1

                        .Item(intTubeRoow, 22) = StrDuctSyu0
                        .Item(intTubeRoow, 11) = .Item(intTubeRoow, 22)

                        intKW_up_Base = 5

                        .Item(intTubeRoow, 23) = "ﾀﾞｸﾄ"
                        .Item(intTubeRoow, 18) = intKW_up_Base

                        If gintLegend_duct = 1 Then
                            .SetCellCheck(intTubeRoow, 7, CheckEnum.Checked)
                        Else
                            .SetCellCheck(intTubeRoow, 7, CheckEnum.Unchecked)
                        End If

                        .Item(intTubeRoow, 24) = j + 1

                        .Item(intTubeRoow, 11) = StrDuctSyu0

                    End With
                End If
                If StrDuctSyu1 <> "" Then

                    With flexKikiList

                        .Rows.Count = .Rows.Count + 1
                        intTubeRoow = .Rows.Count - 1
                        .Item(intTubeRoow, 11) = ""
                        .Item(intTubeRoow, 13) = 1

                        .Item(intTubeRoow, 22) = StrDuctSyu1
                        .Item(intTubeRoow, 11) = .Item(intTubeRoow, 22)

                        intKW_up_Base = 5

                        .Item(intTubeRoow, 23) = "ﾀﾞｸﾄ"
                        .Item(intTubeRoow, 18) = intKW_up_Base
                        .Item(intTubeRoow, 24) = j + 1

                        If gintLegend_duct = 1 Then
                            .SetCellCheck(intTubeRoow, 7, CheckEnum.Checked)
                        Else
                            .SetCellCheck(intTubeRoow, 7, CheckEnum.Unchecked)
                        End If

                        .Item(intTubeRoow, 11) = StrDuctSyu1
                    End With
                End If
            End If
        Next j

        strBeforeDuctSyu = ""
        intBeforeDaisu = 0

        ' Codes "D1", "F1", "N1" and "S1" are folded onto their "0" forms so both spellings merge
        ' below. A duct row with an empty code gets count 0 and is dropped by the removal pass.
        For i = 1 To flexKikiList.Rows.Count - 1
            With flexKikiList
                If .Item(i, 23) = "ﾀﾞｸﾄ" Then
                    strHinban = .Item(i, 11)
                    If strHinban = "D1" Then
                        strHinban = "D0"
                    End If
                    If strHinban = "F1" Then
                        strHinban = "F0"
                    End If
                    If strHinban = "N1" Then
                        strHinban = "N0"
                    End If
                    If strHinban = "S1" Then
                        strHinban = "S0"
                    End If
                    .Item(i, 11) = strHinban
                    .Item(i, 22) = strHinban
                    If strHinban = "" Then
                        .Item(i, 13) = 0
                    End If
                End If
            End With
        Next i

        ' Merging: for each non-device row, later rows with the same part and category add their
        ' counts to it and are set to 0. Example: three "SW" rows of part X with counts 1, 2 and 3
        ' become 6, 0 and 0. When the loop reaches a zeroed row it only sums zeros, so no total is
        ' counted twice. Device rows ("D") are never merged.
        For i = 1 To flexKikiList.Rows.Count - 1
            With flexKikiList
                If .Item(i, 22) = "D" Then
                Else
                    strHinban = .Item(i, 11)
                    strBeforeDuctSyu = .Item(i, 22)
                    intBeforeDaisu = .Item(i, 13)
                    For k = i + 1 To .Rows.Count - 1
                        If .Item(k, 11) = strHinban And .Item(k, 22) = strBeforeDuctSyu Then
                            intBeforeDaisu = intBeforeDaisu + .Item(k, 13)
                            .Item(k, 13) = 0
                        End If
                    Next k
                    .Item(i, 13) = intBeforeDaisu
                End If
            End With
        Next i

        ' Walking backwards means Rows.Remove shifts only rows already visited. Every row with
        ' count 0 is removed here, including any device row whose count is 0.
        For i = flexKikiList.Rows.Count - 1 To 1 Step -1
            If flexKikiList.Item(i, 13) = 0 Then
                flexKikiList.Rows.Remove(i)
            End If
        Next i

        For i = 1 To flexKikiList.Rows.Count - 1
            With flexKikiList
                If .Item(i, 22) = "D" Then
                Else
                    strKigou = basZumen.GetLabelBoxCaptionForDuctBuzai(.Item(i, ListTextMatrixIndex.mcintListIdx_Hinban))
                    intSplitCnt = SplitStringByDelimiter(strKigou, strKikiArr, vbCrLf)
                    strCode = strKikiArr(1)
                    .Item(i, 12) = strCode
                End If
            End With
        Next i

        ' For duct rows, column 11 is replaced by a display name while column 22 keeps the code.
        ' Y1, Y0, Y2 and Y3 are first mapped to W0, X2, X3 and X4. C0, C1, C2 and B1 get fixed
        ' names, and any other code gets its SetCodeFiguretoName text cut before the first
        ' "(現地手配品)", "(FY)" or "(VB)". Because column 11 now holds a name, the repeat check below
        ' compares duct rows by that name.
        For i = 1 To flexKikiList.Rows.Count - 1
            With flexKikiList
                If .Item(i, 23) = "ﾀﾞｸﾄ" Then
                    strKikiTanka = .Item(i, 11)
                    strKikiTanka = .Item(i, 22)
                    Select Case strKikiTanka
                        Case "Y1"
                            strKikiTanka = "W0"
                        Case "Y0"
                            strKikiTanka = "X2"
                        Case "Y2"
                            strKikiTanka = "X3"
                        Case "Y3"
                            strKikiTanka = "X4"
                    End Select
                    Select Case strKikiTanka
                        Case "C0"
                            strCode = "排気ダクト"
                        Case "C1"
                            strCode = "給気ダクト"
                        Case "C2"
                            strCode = "ダクト(その他)"
                        Case "B1"
                            strCode = "ダクト(φ" & strKikiTanka & ")"
                        Case Else
                            strCode = basFigure.SetCodeFiguretoName("DuctSyu", strKikiTanka)
                            intSplitCnt = SplitStringByDelimiter(strCode, strKikiArr, "(現地手配品)")
                            strCode = strKikiArr(0)
                            intSplitCnt = SplitStringByDelimiter(strCode, strKikiArr, "(FY)")
                            strCode = strKikiArr(0)
                            intSplitCnt = SplitStringByDelimiter(strCode, strKikiArr, "(VB)")
                            strCode = strKikiArr(0)
                    End Select
                    .Item(i, 11) = strCode
                    strHinban = ""
                    ' The loop reads every row without exiting, so under ORDER BY Dlen DESC the
                    ' picture comes from the row with the smallest Dlen. If no row matches, column
                    ' 15 is left unchanged.
                    gcmdMst.CommandText = "select * from tblDuctHin  WHERE Syu='" & Replace(strKikiTanka, "'", "''") & "' AND Code=" & 100 & " ORDER BY Dlen DESC"
                    gdbRDMst = gcmdMst.ExecuteReader()
                    Do While gdbRDMst.Read()
                        strHinban = gdbRDMst.Item("Hinban").ToString
                    Loop
                    gdbRDMst.Close()
                    If strHinban <> "" Then
                        strFileName = SetPicFile(strHinban)
                        .SetData(i, 15, strFileName)
                    End If
                End If
            End With
        Next i

        ' Device rows get their price (written even when 0), picture and default check state. Rows
        ' whose column 21 is 8 or more start unchecked whatever gintLegend_fan says.
        For i = 1 To flexKikiList.Rows.Count - 1
            With flexKikiList
                If .Item(i, 22) = "D" Then
                    strHinban = Trim(CStr(.Item(i, 11)))
                    lngTanka = GetTanka(strHinban)
                    strFileName = SetPicFile(strHinban)
                    .SetData(i, 14, Format(lngTanka, "###,##0"))
                    .SetData(i, 15, strFileName)
                    If .Item(i, 21) < 8 Then
                        If gintLegend_fan = 1 Then
                            .SetCellCheck(i, 7, CheckEnum.Checked)
                        Else
                            .SetCellCheck(i, 7, CheckEnum.Unchecked)
                        End If
                    Else
                        .SetCellCheck(i, 7, CheckEnum.Unchecked)
                    End If
                    ' Device rows hold intKW_up_Base + 1 in column 18, so a value of 2 marks a
                    ' room whose column-11 flag was True; those rows show columns 11 to 13 in
                    ' green.
                    If .Item(i, 18) = 2 Then
                        Dim styGreen As CellStyle = .Styles.Add("Green")
                        styGreen.ForeColor = System.Drawing.Color.Green
                        Dim rgGreen As CellRange = .GetCellRange(i, 11, i, 13)
                        rgGreen.Style = styGreen
                    End If
                    ' The KikiFlg_N comes from column 11 and is overridden by column 35 when that
                    ' is non-blank. If both are blank, lngKikiFlg keeps the value left by the
                    ' previous row or pass.
                    typ = .Item(i, 17)
                    If strHinban <> "" Then
                        lngKikiFlg = basSetData.GetKikiFlg_N(strHinban)
                    End If
                    mstrHinban = .Item(i, 35)
                    If mstrHinban <> "" Then
                        lngKikiFlg = basSetData.GetKikiFlg_N(mstrHinban)
                    End If
                    intSymbolType = 1
                    strShapeNoKiki = ""
                    gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & lngKikiFlg & " order by KikiFlg_N"
                    gdbRDMst = gcmdMst.ExecuteReader
                    If gdbRDMst.HasRows = False Then
                        strShapeNoKiki = ""
                    Else
                        gdbRDMst.Read()
                        strShapeNoKiki = gdbRDMst.Item("ShapeNo").ToString
                    End If
                    gdbRDMst.Close()
                    ' The shape number picks the symbol type stored in column 19. Shapes not
                    ' listed give 0, and IsHeyaKan overrides any result with 23.
                    intSymbolType = 0
                    Select Case strShapeNoKiki
                        Case "T1", "T2", "T21", "T22", "T23", "T3", "T32", "T33", "T4", "T5"
                            intSymbolType = 19
                        Case "T6"
                            intSymbolType = 23
                        Case "K1", "K2", "K3", "K4"
                            intSymbolType = 6
                        Case "Q1"
                            intSymbolType = 9
                        Case "Q2"
                            intSymbolType = 8
                        Case "Q3"
                            intSymbolType = 22
                        Case "S1", "S3"
                            intSymbolType = 5
                        Case "S2"
                            intSymbolType = 921
                        Case "N1"
                            intSymbolType = 51
                    End Select
                    If IsHeyaKan(lngKikiFlg) = 1 Then
                        intSymbolType = 23
                    End If
                    .Item(i, 19) = intSymbolType
                    intZumenType = 2
                    ' These two basZumen fields are shared state. They are set for each row before
                    ' the symbol lookup and keep the last device row's values after the loop.
                    basZumen.MintSelectNotch_Plan = CIntSafty(.Item(i, ListTextMatrixIndex.mcintListIdx_SelectNotch))
                    basZumen.MstrHoodCLR_Plan = Trim(CStr(.Item(i, 36)))
                    intHinban_Find_Flg = 0
                    ' The symbol lookup queries tblZukeiKigou with ZumenType 2, and the first row
                    ' passing the active filters sets column 8. gintLegend_Notch_D requires the
                    ' notch to match, and gintLegend_HoodCLR_D requires the hood clearance to
                    ' match. If rows exist but none match, column 8 is left unchanged.
                    gcmd.CommandText = "SELECT * from tblZukeiKigou  WHERE ZumenID=" & L_W.ZumenID & " AND ZumenType=" & intZumenType & " AND KikiType=" & .Item(i, 18) & " AND Hinban='" & Replace(strHinban, "'", "''") & "'"
                    gdbRD = gcmd.ExecuteReader()
                    If gdbRD.HasRows = False Then
                        intHinban_Find_Flg = 1
                    Else
                        Do While gdbRD.Read()
                            If gintLegend_Notch_D = 1 Then
                                If CIntSafty(gdbRD.Item("SelectNotch").ToString) = basZumen.MintSelectNotch_Plan Then
                                    If gintLegend_HoodCLR_D = 1 Then
                                        If Trim(gdbRD.Item("HoodCLR").ToString) = basZumen.MstrHoodCLR_Plan Then
                                            .Item(i, 8) = Trim(gdbRD.Item("Kigou").ToString)
                                            Exit Do
                                        End If
                                    Else
                                        .Item(i, 8) = Trim(gdbRD.Item("Kigou").ToString)
                                        Exit Do
                                    End If
                                End If
                            Else
                                If gintLegend_HoodCLR_D = 1 Then
                                    If Trim(gdbRD.Item("HoodCLR").ToString) = basZumen.MstrHoodCLR_Plan Then
                                        .Item(i, 8) = Trim(gdbRD.Item("Kigou").ToString)
                                        Exit Do
                                    End If
                                Else
                                    .Item(i, 8) = Trim(gdbRD.Item("Kigou").ToString)
                                    Exit Do
                                End If
                            End If
                        Loop
                    End If
                    gdbRD.Close()
                    ' The ZumenType 1 query runs only when the ZumenType 2 query returned no rows
                    ' at all. It filters on notch only, never on hood clearance.
                    If intHinban_Find_Flg = 1 Then
                        gcmd.CommandText = "SELECT * from tblZukeiKigou  WHERE ZumenID=" & L_W.ZumenID & " AND ZumenType=" & 1 & " AND KikiType=" & .Item(i, 18) & " AND Hinban='" & Replace(strHinban, "'", "''") & "'"
                        gdbRD = gcmd.ExecuteReader()
                        If gdbRD.HasRows = False Then
                        Else
                            Do While gdbRD.Read()
                                If gintLegend_Notch_D = 1 Then
                                    If CIntSafty(gdbRD.Item("SelectNotch").ToString) = basZumen.MintSelectNotch_Plan Then
                                        .Item(i, 8) = Trim(gdbRD.Item("Kigou").ToString)
                                        Exit Do
                                    End If
                                Else
                                    .Item(i, 8) = Trim(gdbRD.Item("Kigou").ToString)
                                    Exit Do
                                End If
                            Loop
                        End If
                        gdbRD.Close()
                    End If
                End If
            End With
        Next i

        ' strKaku holds 52 letters, upper case first, and a symbol's position in this string is
        ' its number.
        intNotch = 0
        strKaku = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"

        ' intKigouExist stays 0 unless some row already got a symbol from the lookups. That choice
        ' decides between numbering from the start and filling gaps.
        For i = 1 To flexKikiList.Rows.Count - 1
            If Trim(CStr(flexKikiList.Item(i, 8))) <> "" Then
                intKigouExist = 1
                Exit For
            End If
        Next i

        ' With no symbols yet, each "D", "E", "F" or "A" row without one takes the next letter.
        ' Later rows with the same part and type share it, and also the same notch when
        ' gintLegend_Notch_D is 1. Example: rows (P, type 3), (Q, type 4) and (P, type 3) get "A",
        ' "B" and "A".
        If intKigouExist = 0 Then
            intKigouNo = 1
            For i = 1 To flexKikiList.Rows.Count - 1
                With flexKikiList

                    Select Case .Item(i, 22)
                        Case "D", "E", "F", "A"
                            If Trim(CStr(.Item(i, 8))) = "" Then
                                strDuct2 = AnsiMidB(strKaku, intKigouNo, 1)
                                strHinban = .Item(i, 11)
                                .Item(i, 8) = strDuct2

                                intKW_up_Base = .Item(i, 18)
                                intNotch = CIntSafty(.Item(i, ListTextMatrixIndex.mcintListIdx_SelectNotch))

                                For k = i + 1 To .Rows.Count - 1
                                    If .Item(k, 11) = strHinban Then
                                        If .Item(k, 18) = intKW_up_Base Then
                                            If gintLegend_Notch_D = 1 Then
                                                If CIntSafty(.Item(k, ListTextMatrixIndex.mcintListIdx_SelectNotch)) = intNotch Then
                                                    .Item(k, 8) = strDuct2
                                                End If
                                            Else
                                                .Item(k, 8) = strDuct2
                                            End If
                                        End If
                                    End If
                                Next k

                                intKigouNo = intKigouNo + 1
                                ' Numbering leaves the row loop once the 52nd letter is given out.
                                ' Later rows without a letter stay blank unless they shared an
                                ' earlier one.
                                If intKigouNo > 52 Then
                                    Exit For
                                End If
                            End If
                    End Select
                End With
            Next i
        Else
            ' Existing symbols mark their positions as taken, with position minus one indexing
            ' MstrRetern. Each unlabelled row then takes the lowest free position and shares it as
            ' in the branch above. Example: with "A" and "C" taken, the next two new symbols are
            ' "B" and then "D".
            Dim MstrRetern(60) As Short '戻り値配列

            For i = 1 To flexKikiList.Rows.Count - 1
                With flexKikiList
                    If Trim(CStr(.Item(i, 8))) <> "" Then
                        strKigouChr = Trim(CStr(.Item(i, 8)))
                        ' InStr gives where the symbol text first occurs in strKaku. Text that is
                        ' not found marks nothing.
                        strKigouPos = InStr(strKaku, strKigouChr)
                        If strKigouPos > 0 Then
                            MstrRetern(strKigouPos - 1) = 1
                        End If
                    End If
                End With
            Next i

            For i = 1 To flexKikiList.Rows.Count - 1
                With flexKikiList

                    Select Case .Item(i, 22)
                        Case "D", "E", "F", "A"
                            If Trim(CStr(.Item(i, 8))) = "" Then
                                intKigouNo = 0
                                For nrtCnt = 0 To 52
                                    If MstrRetern(nrtCnt) = 0 Then
                                        intKigouNo = nrtCnt + 1
                                        MstrRetern(nrtCnt) = 1
                                        Exit For
                                    End If
                                Next nrtCnt
                                If intKigouNo > 0 Then
                                    strDuct2 = AnsiMidB(strKaku, intKigouNo, 1)
                                    strHinban = .Item(i, 11)
                                    .Item(i, 8) = strDuct2

                                    intKW_up_Base = .Item(i, 18)
                                    intNotch = CIntSafty(.Item(i, ListTextMatrixIndex.mcintListIdx_SelectNotch))

                                    For k = i + 1 To .Rows.Count - 1
                                        If .Item(k, 11) = strHinban Then
                                            If .Item(k, 18) = intKW_up_Base Then
                                                If gintLegend_Notch_D = 1 Then
                                                    If CIntSafty(.Item(k, ListTextMatrixIndex.mcintListIdx_SelectNotch)) = intNotch Then
                                                        .Item(k, 8) = strDuct2
                                                    End If
                                                Else
                                                    .Item(k, 8) = strDuct2
                                                End If
                                            End If
                                        End If
                                    Next k
                                End If
                            End If
                    End Select

                End With
            Next i
        End If

        ' Repeat marking: for each row, every later row with the same part and type is compared,
        ' adding notch and hood clearance when their flags are set. Matching rows get magenta text
        ' in columns 11 to 13 and 1 in column 20. The first occurrence is never marked, so three
        ' equal rows mark the second and third.
        KeySW = 0
        strHoodCLR = ""

        For i = 1 To flexKikiList.Rows.Count - 1
            With flexKikiList
                strHinban = .Item(i, 11)
                intKW_up_Base = .Item(i, 18)
                intNotch = CIntSafty(.Item(i, ListTextMatrixIndex.mcintListIdx_SelectNotch))

                strHoodCLR = Trim(CStr(.Item(i, 36)))

                For k = i + 1 To .Rows.Count - 1
                    If .Item(k, 11) = strHinban Then
                        If .Item(k, 18) = intKW_up_Base Then
                            KeySW = 0

                            If gintLegend_Notch_D = 1 Then
                                If CIntSafty(.Item(k, ListTextMatrixIndex.mcintListIdx_SelectNotch)) = intNotch Then
                                    If gintLegend_HoodCLR_D = 1 Then
                                        If Trim(CStr(.Item(k, 36))) = strHoodCLR Then
                                            KeySW = 1
                                        End If
                                    Else
                                        KeySW = 1
                                    End If
                                End If
                            Else
                                If gintLegend_HoodCLR_D = 1 Then
                                    If Trim(CStr(.Item(k, 36))) = strHoodCLR Then
                                        KeySW = 1
                                    End If
                                Else
                                    KeySW = 1
                                End If
                            End If

                            If KeySW = 1 Then
                                Dim styRepeat As CellStyle = .Styles.Add("Magenta")
                                styRepeat.ForeColor = System.Drawing.Color.Magenta
                                Dim rgRepeat As CellRange = .GetCellRange(k, 11, k, 13)
                                rgRepeat.Style = styRepeat

                                .Item(k, 20) = 1
                            End If
                        End If
                    End If

                Next k
            End With
        Next i

        'SortするときKeyExistのチェック用データを初期設定する
        intUnderBar = 0
        intKW_low_Post = 0
        intUpDownKiki_Syukei = 0

        ' Sort keys: column 25 keeps the current position. Column 26 separates KikiType 1 and 2
        ' from the rest. Column 27 also separates type 2 parts that IsSonota flags. Column 28
        ' ranks the rows within a device.
        For i = 1 To flexKikiList.Rows.Count - 1

            With flexKikiList

                .Item(i, 25) = i
                Select Case CIntSafty(.Item(i, ListTextMatrixIndex.mcintListIdx_KikiType))
                    Case 1, 2
                        .Item(i, 26) = 1
                    Case Else
                        .Item(i, 26) = 2

                End Select

                Select Case CIntSafty(.Item(i, ListTextMatrixIndex.mcintListIdx_KikiType))
                    Case 1
                        .Item(i, 27) = 1
                    Case 2
                        .Item(i, 27) = 2
                        lngKikiFlg = basSetData.GetKikiFlg_N(.Item(i, ListTextMatrixIndex.mcintListIdx_Hinban))
                        If IsSonota(lngKikiFlg) = 1 Then

                            .Item(i, 27) = 3
                        End If

                    Case Else
                        .Item(i, 27) = 4
                End Select

                ' Column 28 ranks by KikiType. Types 1 and 2 get 0. In the exhaust family, grilles
                ' get 1 and other rows 3. In the supply family, "J" gets 5, grilles 2 and other
                ' rows 4. Type 5 gives switches 6 and ducts 10. Types 6, 7 and 9 get 7, 8 and 9,
                ' and anything else 11.
                Select Case CIntSafty(.Item(i, ListTextMatrixIndex.mcintListIdx_KikiType))
                    Case 1, 2
                        .Item(i, 28) = 0
                    Case 3, 330 To 339, 34, 31
                        If InStr(CStr(.Item(i, 23)), "ｸﾞﾘﾙ") > 0 Then
                            .Item(i, 28) = 1
                        Else
                            .Item(i, 28) = 3
                        End If
                    Case 4, 430 To 439, 44, 41
                        If .Item(i, 22) = "J" Then
                            .Item(i, 28) = 5
                        Else
                            If InStr(CStr(.Item(i, 23)), "ｸﾞﾘﾙ") > 0 Then
                                .Item(i, 28) = 2
                            Else
                                .Item(i, 28) = 4
                            End If
                        End If
                    Case 5
                        If .Item(i, 22) = "SW" Then
                            .Item(i, 28) = 6
                        Else
                            .Item(i, 28) = 10
                        End If
                    Case 6
                        .Item(i, 28) = 7
                    Case 7
                        .Item(i, 28) = 8
                    Case 9
                        .Item(i, 28) = 9
                    Case Else
                        .Item(i, 28) = 11
                End Select

                ' SLevel_3 values 10 and 11 put "ZZZZZZZZZ" in column 29, so those rows follow the
                ' others when sorted by that text. The rest use their part text.
                Select Case CIntSafty(.Item(i, ListTextMatrixIndex.mcintListIdx_SLevel_3))
                    Case 10, 11
                        .Item(i, 29) = "ZZZZZZZZZ"
                    Case Else
                        .Item(i, 29) = .Item(i, 11)
                End Select

                ' Column 30 groups rows by device, then by rank: device 3 with rank 4 gives 304. A
                ' column 24 of 0 gives 50000 plus the rank. With at most 301 devices the largest
                ' grouped key is 30111, so such rows come after all grouped ones.
                If .Item(i, 24) = 0 Then
                    .Item(i, 30) = 50000 + .Item(i, 28)
                Else
                    .Item(i, 30) = .Item(i, 24) * 100 + .Item(i, 28)
                End If
                ' Columns 31 and 32 order rows by air direction. For types 1 and 2, GetInOut on
                ' the part's flag gives 1 → (3,2), 2 → (2,3) and 3 → (1,1). A result of 0 reads
                ' the first tblHinban row for the part and decides by which of EffectQ0 and
                ' EffectQ1 are positive, falling back to (8,8). Other GetInOut results leave both
                ' cells unset. Types 11 and 21 get (3,2), and all others (9,9).
                Select Case CIntSafty(.Item(i, ListTextMatrixIndex.mcintListIdx_KikiType))
                    Case 11, 21
                        .Item(i, 31) = 3
                        .Item(i, 32) = 2
                    Case 1, 2
                        intInOut_Sort = basKikiFlg_N.GetInOut(basSetData.GetKikiFlg_N(.Item(i, ListTextMatrixIndex.mcintListIdx_Hinban)))
                        Select Case intInOut_Sort
                            Case 0
                                Dim er0 As Single = 0
                                Dim er1 As Single = 0
                                gcmd.CommandText = "select * from tblHinban WHERE Hinban='" & Replace(CStr(.Item(i, 11)), "'", "''") & "'" & " ORDER BY ZumenID,RoomID,RoomIDSub"
                                gdbRD = gcmd.ExecuteReader()
                                Do While gdbRD.Read()
                                    er0 = CSngSafty(gdbRD.Item("EffectQ0").ToString)
                                    er1 = CSngSafty(gdbRD.Item("EffectQ1").ToString)

                                    Exit Do
                                Loop
                                gdbRD.Close()
                                If er0 > 0 And er1 > 0 Then
                                    .Item(i, 31) = 1
                                    .Item(i, 32) = 1
                                ElseIf er0 > 0 Then
                                    .Item(i, 31) = 2
                                    .Item(i, 32) = 3
                                ElseIf er1 > 0 Then
                                    .Item(i, 31) = 3
                                    .Item(i, 32) = 2
                                Else

                                    .Item(i, 31) = 8
                                    .Item(i, 32) = 8
                                End If

                            Case 1
                                .Item(i, 31) = 3
                                .Item(i, 32) = 2
                            Case 2
                                .Item(i, 31) = 2
                                .Item(i, 32) = 3
                            Case 3
                                .Item(i, 31) = 1
                                .Item(i, 32) = 1
                        End Select

                    Case Else

                        .Item(i, 31) = 9
                        .Item(i, 32) = 9

                End Select

            End With

        Next i

        ' The sort receives whatever strMsg holds once ReadSortData returns.
        strMsg = ""

        Call ReadSortData(strMsg)

        '並べ替え
        flexKikiList_Sort(strMsg)

        ' The grid is shown again only after the sort, so the user never sees the unsorted list.
        flexKikiList.Visible = True

        Exit Sub
    End Sub

End Class
