' Builds the cover-sheet data for an estimate in the shared H_D structure and writes the resulting
' total back to the project record. Get_HyousiData first loads header values and remarks from
' tbl_FORM, tbl_Head and tbl_Bikou, then either hands off to Get_HyousiData_EST or fills parallel
' H_D arrays with one entry per equipment group, duct item and other-material room. It prices
' those entries in several passes over tblHinban, tblBuzai and tblBuzaiK, applying GetTanka
' overrides and exclusion flags. The total goes to H_D.goukei and tblKenmei.Estimate. Readers are
' held in the shared variables gdbRD, gdbRDMst and gdbRDHead and closed after each query.
Imports System.Data.OleDb

Partial Module basMituTotal

    ''' <summary>
    ''' Returns True when it finishes normally; when ErrMsg declines to resume, the handler closes
    ''' any open readers and the Kenmei connection and exits, so the Object result is Nothing. intSw
    ''' is only passed on to Get_HyousiData_EST.
    ''' </summary>
    Function Get_HyousiData(ByRef intSw As Short) As Object
        On Error GoTo ErrorHandler

        Dim i As Short
        Dim strBukkenNo As New String("")

        Dim lngPrice As Integer
        Dim snLNum As Short
        Dim sCount As Short 'データ件数用
        Dim sMUpCount As Short 'M毎の件数

        Dim iMKingaku(3) As Integer 'M毎の金額
        Dim strHinmei(2) As String
        Dim iKosuu(2) As Short
        Dim intMitsumoriCnt As Short
        Dim sTurn As Integer
        Dim sAryCnt As Short
        Dim strFloor As String
        Dim lngTanka As Integer
        Dim Row As Short
        Dim blnFlg As Boolean

        Dim intNotEstimate As Short = 0     '2003/08/25 INSERT
        Dim intPrevNo As Short = 0          '2003/08/25 INSERT
        Dim intEcoFlg As Integer = 0        '2003/10/18 INSERT

        '********************************************
        '****　ヘッダー部データの読み込み　　　　****
        '********************************************

        MstHead_Chk()

        DataHead_Chk()

        ' This command runs on gcnDatabase and serves the header queries and the nested tblHinban
        ' lookups below, while the outer room and material loops use gcmd, so two readers can be
        ' open at once.
        Dim cmd As New OleDbCommand
        cmd.Connection = gcnDatabase

        'Form
        cmd.CommandText = "SELECT * FROM tbl_FORM"
        gdbRDHead = cmd.ExecuteReader()

        ' With no tbl_FORM row, pattern 1 is used and the delivery switch and company code are
        ' blanked.
        If Not gdbRDHead.HasRows Then

            mintPtnNo = 1

            H_D.nouki_flg = 0
            H_D.kaisya_cd = ""

        Else

            Do While gdbRDHead.Read

                ' Only the first tbl_FORM row is read (Exit Do). mintPtnNo then selects which
                ' tbl_Bikou rows are loaded below.
                mintPtnNo = CIntSafty(gdbRDHead("Select_Pat_No").ToString)

                H_D.nouki_flg = CIntSafty(gdbRDHead("Nouki_Sw").ToString)
                H_D.kaisya_cd = Trim(gdbRDHead("Kaisya_Code").ToString())

                Exit Do

            Loop

        End If

        ' Each reader is closed before gdbRDHead is reassigned, so no earlier reader is left open.
        gdbRDHead.Close()


        ' bikou gets slots 0 to 9, matching ColorCodeName and Font_Style below, so RecNo values 1
        ' to 10 map onto them.
        ReDim H_D.bikou(9)
        H_D.bikou(8) = ""

        cmd.CommandText = "SELECT * FROM tbl_Head"
        gdbRDHead = cmd.ExecuteReader()

        ' When tbl_Head is empty the conditions, delivery places, freight texts and validity days
        ' get empty or zero defaults, and remarks 0 to 8 are cleared. Otherwise only the first row
        ' is used.
        If Not gdbRDHead.HasRows Then

            H_D.jouken1 = ""
            H_D.jouken2 = ""
            H_D.nou_place1 = ""
            H_D.nou_place2 = ""
            H_D.untin1 = ""
            H_D.untin2 = ""
            H_D.yuko_days = 0
            For Row = 0 To 8
                H_D.bikou(Row) = ""
            Next
        Else

            Do While gdbRDHead.Read


                H_D.nou_place1 = Trim(gdbRDHead("BASHO_0").ToString)
                H_D.nou_place2 = Trim(gdbRDHead("BASHO_1").ToString)
                H_D.untin1 = Trim(gdbRDHead("UNCHIN_0").ToString)
                H_D.untin2 = Trim(gdbRDHead("UNCHIN_1").ToString)
                H_D.yuko_days = CIntSafty(gdbRDHead("KIGEN").ToString)

                H_D.jouken1 = Trim(gdbRDHead("JOKEN_0").ToString)
                H_D.jouken2 = Trim(gdbRDHead("JOKEN_1").ToString)

                Exit Do

            Loop
        End If
        gdbRDHead.Close()


        ' Delivery year, month and day always start at zero here. This method sets no other value
        ' for them.
        H_D.nouyy = 0
        H_D.noumm = 0
        H_D.noudd = 0

        ReDim H_D.ColorCodeName(9)
        ReDim H_D.Font_Style(9)

        Dim iRecNo As Short = 0
        Dim sStr1 As New String("")
        Dim sStr2 As Short = 0

        ' Remarks are read for the pattern number taken from tbl_FORM, ordered by RecNo.
        cmd.CommandText = "SELECT * FROM tbl_Bikou WHERE Pat_No=" & mintPtnNo & " Order By Pat_No,RecNo"
        gdbRDHead = cmd.ExecuteReader()
        If Not gdbRDHead.HasRows Then
            For Row = 0 To 8

                H_D.bikou(Row) = ""

            Next

        Else

            Do While gdbRDHead.Read

                ' RecNo is 1-based: RecNo 3 fills bikou(2). A RecNo outside 1 to 10 raises an
                ' index error that goes to ErrorHandler.
                iRecNo = CIntSafty(gdbRDHead("RecNo").ToString) - 1
                H_D.bikou(iRecNo) = RTrim(gdbRDHead("Bikou").ToString)
                H_D.ColorCodeName(iRecNo) = gdbRDHead("ColorCodeName").ToString
                H_D.Font_Style(iRecNo) = CIntSafty(gdbRDHead("Font_Style").ToString)
            Loop
        End If
        gdbRDHead.Close()

        ' For form pattern 1 the header and remarks are still loaded, but building and pricing the
        ' entries is left to Get_HyousiData_EST. The method returns at once, skipping the
        ' tblKenmei update.
        If mintFormPtn = 1 Then
            Get_HyousiData_EST(intSw)
            Return True
        End If


        '****　フロア名称（部材印刷用）の設定    ****
        Dim aryFloor(9) As String
        ' aryFloor maps a 1-based drawing or floor number to its floor name. In the older branch,
        ' ZumenID 2 or FloorID 2 both resolve to aryFloor(1) = Floor_2.
        aryFloor(0) = L_W.Floor_1
        aryFloor(1) = L_W.Floor_2
        aryFloor(2) = L_W.Floor_3
        aryFloor(3) = L_W.Floor_4
        aryFloor(4) = L_W.Floor_5
        aryFloor(5) = L_W.Floor_6
        aryFloor(6) = L_W.Floor_7
        aryFloor(7) = L_W.Floor_8
        aryFloor(8) = L_W.Floor_9

        ' Plans numbered below 50 build entries from rooms (tblRoom/tblHinban). Higher plan
        ' numbers take the Else path based on tblHinbanK groups.
        If L_W.PlanNo < 50 Then

            '********************************************
            '****　M毎に各図面での件数を調べる　　    ****
            '********************************************
            i = 0
            ' This pass only counts tblHinban rows to size the arrays; i is reset to 0 afterwards
            ' and reused as the fill index.
            gcmd.CommandText = "select * from tblHinban " & " " & "order by RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then

            Else


                Do While gdbRD.Read

                    i = i + 1

                Loop

            End If
            gdbRD.Close()

            ' The upper bound is three times the tblHinban row count: 4 rows give bound 12, or 13
            ' slots. The rooms, sub-rows, duct and other-material entries appended below must fit,
            ' or an index error goes to ErrorHandler.
            ReDim H_D.bangou(3 * i)
            ReDim H_D.hinmei(3 * i)
            ReDim H_D.suryou(3 * i)
            ReDim H_D.Kingaku(3 * i)
            ReDim H_D.Hinban(3 * i)
            ReDim H_D.Plan(3 * i)
            ReDim H_D.RoomIDSub(3 * i)
            ReDim H_D.kisyu_no(3 * i)
            ReDim H_D.FloorID(3 * i)
            ReDim H_D.EstimateFlg(3 * i)

            ' All slots, including unused ones past the final fill index, start as zero or empty.
            ' Later passes still visit those unused slots.
            For Row = 0 To 3 * i
                H_D.bangou(Row) = 0
                H_D.hinmei(Row) = ""
                H_D.suryou(Row) = 0
                H_D.Kingaku(Row) = 0
                H_D.Hinban(Row) = ""
                H_D.Plan(Row) = ""
                H_D.RoomIDSub(Row) = ""
                H_D.kisyu_no(Row) = 0
                H_D.FloorID(Row) = 0
                H_D.EstimateFlg(Row) = 0

            Next Row
            i = 0
            gcmd.CommandText = "select * from tblRoom " & " " & "order by ZumenID,SeqNumber"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then

            Else


                Do While gdbRD.Read

                    ' A room whose two equipment-type flags are both 0 contributes no entry.
                    If gdbRD("KikiType_0") = 0 And gdbRD("KikiType_1") = 0 Then
                        GoTo NEXT_RECORD


                    End If


                    ' Each qualifying room first gets a base entry with RoomIDSub 0 and kisyu_no
                    ' 1. It is priced later from tblHinban and tblBuzai using those keys.
                    H_D.bangou(i) = gdbRD("RoomID")

                    If Len(gdbRD("FloorNew").ToString) = 2 Then

                        strFloor = gdbRD("FloorNew").ToString

                    Else

                        strFloor = gdbRD("FloorNew").ToString

                    End If

                    H_D.hinmei(i) = strFloor & " 換気設備機器"
                    H_D.suryou(i) = 1
                    H_D.Kingaku(i) = 0
                    H_D.Plan(i) = CShort(1)
                    H_D.RoomIDSub(i) = CShort(0)
                    H_D.kisyu_no(i) = CShort(1)
                    H_D.FloorID(i) = CIntSafty(gdbRD("FloorID").ToString)
                    i = i + 1

                    cmd.Connection = gcnDatabase

                    ' If KikiType_0 is 1 the type-0 sub-rows are fetched, even when KikiType_1 is
                    ' also 1. Only RoomIDSub above 0 is taken, because the base entry already
                    ' covers sub 0.
                    If gdbRD("KikiType_0") = 1 Then

                        cmd.CommandText = "select * from tblHinban " & " WHERE RoomID=" & gdbRD("RoomID") & " AND RoomIDSub>0" & " AND KikiType=0" & " order by RoomID,RoomIDSub"

                    ElseIf gdbRD("KikiType_1") = 1 Then

                        cmd.CommandText = "select * from tblHinban " & " WHERE RoomID=" & gdbRD("RoomID") & " AND RoomIDSub>0" & " AND KikiType=1" & " order by RoomID,RoomIDSub"

                    End If

                    gdbRDMst = cmd.ExecuteReader()

                    If Not gdbRDMst.HasRows Then
                    Else
                        Do While gdbRDMst.Read

                            H_D.bangou(i) = gdbRD("RoomID")

                            strFloor = gdbRD("FloorNew").ToString

                            H_D.hinmei(i) = strFloor & " 換気設備機器"
                            H_D.suryou(i) = 1
                            H_D.Kingaku(i) = 0
                            H_D.Plan(i) = CShort(1)
                            ' Sub-rows keep their own RoomIDSub. kisyu_no becomes 2 when the
                            ' tblHinban row is type 1, which selects the KikiType=1 queries in the
                            ' pricing passes.
                            H_D.RoomIDSub(i) = gdbRDMst("RoomIDSub")
                            H_D.kisyu_no(i) = CShort(1)

                            If CIntSafty(gdbRDMst("KikiType")) = 1 Then

                                H_D.kisyu_no(i) = CShort(2)

                            End If

                            H_D.FloorID(i) = CIntSafty(gdbRD("FloorID").ToString)
                            ' getEstimateFlg is evaluated on the sub-row's own Hinban. The base
                            ' entry at 224 keeps EstimateFlg 0 until the pricing pass sets it.
                            H_D.EstimateFlg(i) = getEstimateFlg(gdbRDMst("Hinban").ToString)
                            i = i + 1

                        Loop

                    End If

                    gdbRDMst.Close()

                    ' This existence check decides the next step. If the room has type-0 rows,
                    ' every type-1 row for the room (sub 0 included) is appended as a type-2
                    ' entry. Otherwise the last appended entry is switched to type 2.
                    cmd.CommandText = "select * from tblHinban " & " WHERE RoomID=" & gdbRD("RoomID") & " AND KikiType=0" & " order by RoomID,RoomIDSub"
                    gdbRDMst = cmd.ExecuteReader()
                    blnFlg = gdbRDMst.HasRows
                    gdbRDMst.Close()

                    If blnFlg = True Then

                        cmd.CommandText = "select * from tblHinban " & " WHERE RoomID=" & gdbRD("RoomID") & " AND KikiType=1" & " order by RoomID,RoomIDSub"
                        gdbRDMst = cmd.ExecuteReader()

                        If Not gdbRDMst.HasRows Then
                        Else

                            Do While gdbRDMst.Read


                                H_D.bangou(i) = gdbRD("RoomID")

                                strFloor = gdbRD("FloorNew").ToString

                                H_D.hinmei(i) = strFloor & " 換気設備機器"
                                H_D.suryou(i) = 1
                                H_D.Kingaku(i) = 0
                                H_D.Plan(i) = CShort(1)
                                H_D.RoomIDSub(i) = gdbRDMst("RoomIDSub")
                                H_D.kisyu_no(i) = CShort(2)
                                H_D.FloorID(i) = CIntSafty(gdbRD("FloorID").ToString)
                                H_D.EstimateFlg(i) = getEstimateFlg(gdbRDMst("Hinban").ToString)
                                i = i + 1

                            Loop


                        End If

                    Else

                        ' When the first query appended nothing, i - 1 is the room's base entry,
                        ' so that entry is then priced from KikiType=1 rows.
                        H_D.kisyu_no(i - 1) = CShort(2)

                    End If

                    gdbRDMst.Close()


NEXT_RECORD:

                Loop

            End If
            gdbRD.Close()

            ' A single duct entry (ID 310, Plan 500, floor 10) is added only when tblBuzaiK has
            ' rows for room 310. Its EstimateFlg is set to its own ID.
            gcmd.CommandText = "select * from tblBuzaiK " & " " & "WHERE RoomID=310"
            gdbRD = gcmd.ExecuteReader()
            blnFlg = gdbRD.HasRows
            gdbRD.Close()

            If blnFlg = False Then
            Else

                H_D.bangou(i) = 310
                H_D.hinmei(i) = "ダクト用部材"

                H_D.Hinban(i) = " "
                H_D.suryou(i) = 1
                H_D.Kingaku(i) = 0
                H_D.Plan(i) = 500
                H_D.FloorID(i) = CShort(10)
                H_D.EstimateFlg(i) = H_D.bangou(i)
                i = i + 1

            End If

            Dim M0, M1 As Short
            M0 = 0
            M1 = 0
            ' One "other material" entry is added per distinct RoomID from 400 to 499. ORDER BY
            ' RoomID keeps equal IDs adjacent, so comparing with the previous ID (M1) is enough:
            ' rows 401, 401, 402 give two entries.
            gcmd.CommandText = "select * from tblBuzai " & " " & "WHERE (RoomID>=400 and RoomID<500) ORDER BY RoomID"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then

            Else

                Do While gdbRD.Read

                    M0 = CIntSafty(gdbRD("RoomID").ToString)

                    ' For a Short, Nothing is 0, so a row whose RoomID converts to 0 is counted as
                    ' room 400.
                    If M0 = Nothing Then
                        M0 = 400
                    End If

                    If M0 = M1 Then
                    Else
                        H_D.bangou(i) = M0
                        H_D.hinmei(i) = "その他部材"
                        H_D.Hinban(i) = " "
                        H_D.suryou(i) = 1
                        H_D.Kingaku(i) = 0
                        H_D.Plan(i) = CShort(1)
                        H_D.RoomIDSub(i) = CShort(0)
                        H_D.kisyu_no(i) = CShort(1)
                        H_D.FloorID(i) = CShort(10)
                        H_D.EstimateFlg(i) = H_D.bangou(i)
                        i = i + 1

                    End If
                    M1 = M0

                Loop

            End If
            gdbRD.Close()

            '*****　品名に単価を代入
            For sAryCnt = 0 To UBound(H_D.bangou) - 1
RETRY_KIKITYPE:
                ' kisyu_no 1 reads type-0 product rows; any other value reads type-1 rows.
                If H_D.kisyu_no(sAryCnt) = 1 Then
                    gcmd.CommandText = "select * from tblHinban " & " WHERE RoomID=" & CIntSafty(H_D.bangou(sAryCnt)) & " AND RoomIDSub=" & CIntSafty(H_D.RoomIDSub(sAryCnt)) & " AND KikiType=0 ORDER BY RoomID,RoomIDSub"
                Else
                    gcmd.CommandText = "select * from tblHinban " & " WHERE RoomID=" & CIntSafty(H_D.bangou(sAryCnt)) & " AND RoomIDSub=" & CIntSafty(H_D.RoomIDSub(sAryCnt)) & " AND KikiType=1 ORDER BY RoomID,RoomIDSub"
                End If
                gdbRD = gcmd.ExecuteReader()
                If Not gdbRD.HasRows Then

                    ' A base entry (sub 0) with no type-0 row is retried once as type 2. On the
                    ' second pass kisyu_no is 2, so the retry cannot repeat.
                    If H_D.kisyu_no(sAryCnt) = 1 And CIntSafty(H_D.RoomIDSub(sAryCnt)) = 0 Then
                        H_D.kisyu_no(sAryCnt) = 2
                        gdbRD.Close()
                        GoTo RETRY_KIKITYPE
                    End If
                Else
                    Do While gdbRD.Read

                        '2003/08/25 INSERT START ------------------
                        intNotEstimate = GetNoEstimate(gdbRD("Hinban").ToString)
                        ' Products flagged by GetNoEstimate are skipped, leaving the entry's
                        ' earlier quantity, product number and price in place.
                        If intNotEstimate = 1 Then
                            GoTo LabelNotEst
                        End If
                        '2003/08/25 INSERT END --------------------

                        If gdbRD("Daisu") > 0 Then
                            ' Daisu replaces the default quantity of 1 only when it is positive.
                            H_D.suryou(sAryCnt) = gdbRD("Daisu")
                        End If
                        H_D.Hinban(sAryCnt) = gdbRD("Hinban").ToString
                        H_D.Kingaku(sAryCnt) = gdbRD("Tanka")

                        '2003/09/19 INSERT START --------------------
                        lngTanka = GetTanka(gdbRD("Hinban").ToString)
                        ' GetTanka overrides the stored unit price when it returns a different
                        ' positive value: Tanka 5000 with GetTanka 4500 gives 4500. A zero
                        ' GetTanka result forces 0 only when gintTanka3_NG is 1; otherwise 5000
                        ' stays.
                        If lngTanka > 0 And lngTanka <> gdbRD("Tanka") Then
                            H_D.Kingaku(sAryCnt) = lngTanka
                        End If
                        If lngTanka = 0 And gintTanka3_NG = 1 Then
                            H_D.Kingaku(sAryCnt) = lngTanka
                        End If
                        '2003/09/19 INSERT END ----------------------

                        H_D.EstimateFlg(sAryCnt) = getEstimateFlg(gdbRD("Hinban").ToString)

LabelNotEst:        '2003/08/25 INSERT

                    Loop

                End If
                gdbRD.Close()
            Next

            '*****　品名に金額を代入
            For sAryCnt = 0 To UBound(H_D.bangou) - 1

                ' Here an entry's amount is built. It starts as CalcTaskPrice of its unit price
                ' times its quantity, and each eligible tblBuzai component row for the same room,
                ' sub-row and type then adds CalcTaskPrice(unit) × Daisu.
                iMKingaku(0) = 0
                lngPrice = CalcTaskPrice(H_D.Kingaku(sAryCnt))
                snLNum = H_D.suryou(sAryCnt)
                iMKingaku(0) = CLngSafty(lngPrice * snLNum)

                sMUpCount = 0

                If H_D.kisyu_no(sAryCnt) = 1 Then
                    gcmd.CommandText = "select * from tblBuzai " & " WHERE RoomID=" & CIntSafty(H_D.bangou(sAryCnt)) & " AND RoomIDSub=" & CIntSafty(H_D.RoomIDSub(sAryCnt)) & " AND KikiType=0 ORDER BY RoomID,RoomIDSub"
                Else
                    gcmd.CommandText = "select * from tblBuzai " & " WHERE RoomID=" & CIntSafty(H_D.bangou(sAryCnt)) & " AND RoomIDSub=" & CIntSafty(H_D.RoomIDSub(sAryCnt)) & " AND KikiType=1 ORDER BY RoomID,RoomIDSub"
                End If
                ' In this branch PlanNo is already below 50, so for rooms 400 to 499 the query
                ' drops the sub-row and type filters. The RoomIDSub test at 480 still limits which
                ' rows count.
                If L_W.PlanNo < 80 Then
                    If H_D.bangou(sAryCnt) >= 400 And H_D.bangou(sAryCnt) < 500 Then
                        gcmd.CommandText = "select * from tblBuzai " & " WHERE RoomID=" & CIntSafty(H_D.bangou(sAryCnt)) & " ORDER BY RoomID,RoomIDSub"
                    End If
                End If
                gdbRD = gcmd.ExecuteReader()
                If Not gdbRD.HasRows Then
                ElseIf H_D.bangou(sAryCnt) < 400 And H_D.bangou(sAryCnt) > 500 And (Trim(H_D.Hinban(sAryCnt)) = "" Or Trim(H_D.Hinban(sAryCnt)) = "#") Then
                Else

                    Do While gdbRD.Read

                        ' A component counts only if its RoomIDSub matches the entry's. The flags
                        ' below can then exclude it.
                        If CIntSafty(H_D.RoomIDSub(sAryCnt)) = gdbRD("RoomIDSub") Then
                            intMitsumoriCnt = 0
                            ' A component is left out of the sum when any of these holds:
                            ' gintSwFlg is 1 and IsSW of its GetKikiFlg_N value is 1;
                            ' GetNoEstimate returns 1; Out_Flg is 1; or the entry lies outside 400
                            ' to 500 and has no product number ("" or "#").
                            If gintSwFlg = 1 Then
                                '再見積品は予定構成品扱い
                                intEcoFlg = GetKikiFlg_N(gdbRD("HinbanB").ToString)
                                If IsSW(intEcoFlg) = 1 Then
                                    intMitsumoriCnt = 1
                                End If
                            End If

                            '2003/08/25 INSERT START ------------------
                            intNotEstimate = GetNoEstimate(gdbRD("HinbanB").ToString)
                            If intNotEstimate = 1 Then intMitsumoriCnt = 1
                            '2003/08/25 INSERT END --------------------

                            '2003/09/08 INSERT START ------------------
                            If CIntSafty(gdbRD("Out_Flg").ToString) = 1 Then intMitsumoriCnt = 1
                            '2003/09/08 INSERT END --------------------


                            If (H_D.bangou(sAryCnt) < 400 Or H_D.bangou(sAryCnt) > 500) And (Trim(H_D.Hinban(sAryCnt)) = "" Or Trim(H_D.Hinban(sAryCnt)) = "#") Then
                                intMitsumoriCnt = 1
                                Debug.Print(gdbRD("HinbanB").ToString)
                            End If

                            If intMitsumoriCnt = 0 Then


                                ' The component price follows the same override rules as the
                                ' product price. GetTanka is skipped when HinbanB is null, so the
                                ' stored Tanka is used as is.
                                lngPrice = CalcTaskPrice(gdbRD("Tanka"))
                                If IsDBNull(gdbRD("HinbanB")) Then

                                Else

                                    '2003/09/19 INSERT START --------------------
                                    lngTanka = GetTanka(gdbRD("HinbanB").ToString)
                                    If lngTanka > 0 And lngTanka <> gdbRD("Tanka") Then
                                        lngPrice = CalcTaskPrice(lngTanka)
                                    End If
                                    If lngTanka = 0 And gintTanka3_NG = 1 Then
                                        lngPrice = CalcTaskPrice(lngTanka)
                                    End If
                                    '2003/09/19 INSERT END ----------------------

                                End If

                                snLNum = gdbRD("Daisu")
                                ' Example: CalcTaskPrice results of 800 × Daisu 2 and 300 × Daisu
                                ' 1 add 1900 to the entry's own price × quantity.
                                iMKingaku(0) = iMKingaku(0) + CLngSafty(lngPrice * snLNum)

                                sMUpCount = sMUpCount + 1

                            End If

                        End If

                    Loop


                End If
                gdbRD.Close()

                ' The summed amount replaces the unit price in Kingaku, so later passes and the
                ' total read amounts, not unit prices.
                H_D.Kingaku(sAryCnt) = iMKingaku(0)

            Next

            '*****　装置表に入る部材金額を個別決定
            For sAryCnt = 0 To UBound(H_D.bangou) - 1
                ' Only entries with IDs from 310 to 999 (duct and other-material entries) are
                ' recomputed here. Their amount becomes the sum of their tblBuzaiK rows without
                ' Out_Flg 1.
                If CIntSafty(H_D.bangou(sAryCnt)) < 310 Or CIntSafty(H_D.bangou(sAryCnt)) >= 1000 Then
                Else
                    iMKingaku(0) = 0
                    lngPrice = 0
                    snLNum = 1
                    gcmd.CommandText = "select * from tblBuzaiK " & " " & "WHERE RoomID=" & H_D.bangou(sAryCnt) & " " & "ORDER BY Syu"
                    gdbRD = gcmd.ExecuteReader()
                    If Not gdbRD.HasRows Then
                    Else
                        Do While gdbRD.Read

                            If CIntSafty(gdbRD("Out_Flg").ToString) = 1 Then
                            Else
                                lngPrice = CalcTaskPrice(gdbRD("Tanka"))
                                '2003/09/19 INSERT START --------------------
                                lngTanka = GetTanka(gdbRD("HinbanB"))
                                If lngTanka > 0 And lngTanka <> gdbRD("Tanka") Then
                                    lngPrice = CalcTaskPrice(lngTanka)
                                End If
                                If lngTanka = 0 And gintTanka3_NG = 1 Then
                                    lngPrice = CalcTaskPrice(lngTanka)
                                End If
                                '2003/09/19 INSERT END ----------------------

                                snLNum = gdbRD("Daisu")
                                ' Example: rows with CalcTaskPrice 100 × Daisu 3 and 200 × Daisu 1
                                ' give 500.
                                iMKingaku(0) = iMKingaku(0) + CLngSafty(lngPrice * snLNum)
                            End If
                        Loop

                        ' Kingaku is replaced only when tblBuzaiK has rows for the entry.
                        ' Otherwise the amount from the previous pass stays.
                        H_D.Kingaku(sAryCnt) = iMKingaku(0)

                    End If
                    gdbRD.Close()

                End If
            Next

            '*****　製品品番の集計値を求める  
            sTurn = 0

            ' The total adds all slots but the last. Unused slots hold 0 unless a pricing pass
            ' above gave them an amount.
            For sAryCnt = 0 To UBound(H_D.bangou) - 1
                sTurn = sTurn + H_D.Kingaku(sAryCnt)
            Next

            H_D.goukei = sTurn

        Else '一覧表以前の旧FAN+PLAN

            '********************************************
            '****　M毎に各図面での件数を調べる　　    ****
            '********************************************
            i = 0
            ' In the older layout the array bound is the tblHinbanK row count plus 2 (only when
            ' rows exist), plus the tblBuzaiD rows with HontID of 1000 or more, plus 5. Example: 6
            ' + 2 + 3 + 5 gives bound 16.
            gcmd.CommandText = "select * from tblHinbanK " & " " & "order by LHflg,GroopNo"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then

            Else


                Do While gdbRD.Read

                    i = i + 1

                Loop

                i = i + 1
                i = i + 1

            End If
            gdbRD.Close()


            '** add 2015.05.26 X数のカウント追加
            Dim tblBuzaiDcnt As Short
            tblBuzaiDcnt = 0
            ' Each tblBuzaiD row is counted, even though several rows with the same HontID later
            ' produce only one entry.
            gcmd.CommandText = "select * from tblBuzaiD " & " " & "WHERE HontID>=1000 ORDER BY HontID"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read
                    tblBuzaiDcnt = tblBuzaiDcnt + 1
                Loop
            End If
            gdbRD.Close()

            i = i + tblBuzaiDcnt

            i = i + 5

            ReDim H_D.bangou(i)
            ReDim H_D.hinmei(i)
            ReDim H_D.suryou(i)
            ReDim H_D.Kingaku(i)
            ReDim H_D.Hinban(i)
            ReDim H_D.Plan(i)
            ReDim H_D.RoomIDSub(i)
            ReDim H_D.FloorID(i)
            ReDim H_D.EstimateFlg(i)

            For Row = 0 To i

                H_D.bangou(Row) = 0
                H_D.hinmei(Row) = ""
                H_D.suryou(Row) = 0
                H_D.Kingaku(Row) = 0
                H_D.Hinban(Row) = ""
                H_D.Plan(Row) = ""
                H_D.FloorID(Row) = 0
                H_D.EstimateFlg(Row) = 0

            Next Row
            i = 0
            gcmd.CommandText = "select * from tblHinbanK " & " " & "order by FloorID,GroopNo"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then

            Else

                ' Each tblHinbanK row becomes one entry keyed by GroopNo, unless GetNoEstimate
                ' flags its product.
                Do While gdbRD.Read

                    '2003/08/25 INSERT START ------------------
                    intNotEstimate = GetNoEstimate(gdbRD("Hinban").ToString)
                    If intNotEstimate = 1 Then
                        GoTo LabelNotEst1
                    End If
                    '2003/08/25 INSERT END --------------------

                    H_D.bangou(i) = gdbRD("GroopNo")


                    If Len(gdbRD("FloorNew").ToString) = 2 Then

                        strFloor = gdbRD("FloorNew").ToString

                    Else

                        strFloor = gdbRD("FloorNew").ToString

                    End If

                    ' For PlanNo 51 to 59 the name uses PlanName and Plan is 500. Other plans get
                    ' their own slot index as Plan, so entry 3 has Plan 3.
                    If gdbRD("PlanNo") > 50 And gdbRD("PlanNo") < 60 Then
                        H_D.hinmei(i) = strFloor & " " & gdbRD("PlanName")
                    Else
                        H_D.hinmei(i) = strFloor & " 換気設備機器"
                    End If


                    H_D.Hinban(i) = gdbRD("Hinban")
                    H_D.suryou(i) = 1
                    H_D.Kingaku(i) = 0

                    If gdbRD("PlanNo") > 50 And gdbRD("PlanNo") < 60 Then
                        H_D.Plan(i) = 500
                    Else
                        H_D.Plan(i) = i
                    End If

                    H_D.FloorID(i) = CIntSafty(gdbRD("FloorID").ToString)
                    H_D.EstimateFlg(i) = getEstimateFlg(gdbRD("Hinban").ToString)
                    i = i + 1
                    ' sCount is kept one beyond the next free slot. Every later append refreshes
                    ' it, and the quantity pass at 984 starts from it.
                    sCount = i + 1


LabelNotEst1:    '2003/08/25 INSERT
                Loop

            End If
            gdbRD.Close()
            Dim aa As Short = 0
            gcmd.CommandText = "select * from tblBuzaiD " & " " & "WHERE HontID>=1000"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read

                    ' Only the first row of each HontID run makes an entry. aa holds the previous
                    ' HontID, so equal IDs must arrive next to each other for this to work.
                    If aa <> gdbRD("HontID") Then


                        H_D.bangou(i) = CShort(gdbRD("HontID"))
                        If CIntSafty(gdbRD("ZumenID").ToString) = 0 Then
                            strFloor = ""

                        Else
                            ' ZumenID picks the floor name first. A nonzero FloorID then overrides
                            ' it, and when FloorID is 0 the stored FloorID falls back to ZumenID.
                            strFloor = aryFloor(CDbl(gdbRD("ZumenID").ToString) - CDbl(1))
                        End If

                        Dim iFID As Integer
                        iFID = CIntSafty(gdbRD("FloorID").ToString)
                        If iFID = 0 Then
                        Else
                            strFloor = aryFloor(iFID - 1)
                        End If

                        'Kingaku は暫定対応
                        H_D.hinmei(i) = strFloor & " 換気設備機器"
                        H_D.Hinban(i) = ""
                        H_D.suryou(i) = 1
                        H_D.Kingaku(i) = 0
                        H_D.Plan(i) = CShort(500)
                        H_D.RoomIDSub(i) = CShort(0)

                        aa = CShort(gdbRD("HontID"))
                        H_D.FloorID(i) = iFID

                        If iFID = 0 Then

                            H_D.FloorID(i) = CIntSafty(gdbRD("ZumenID").ToString)

                        End If

                        H_D.EstimateFlg(i) = getEstimateFlg(gdbRD("Hinban").ToString)
                        i = i + 1
                        sCount = i + 1

                    End If
                Loop
            End If
            gdbRD.Close()

            ' In this branch the duct entries 310 and 311 are always appended, even when tblBuzaiK
            ' has no rows for them. Each has Plan 500, floor 10, and its ID as EstimateFlg.
            H_D.bangou(i) = 310
            H_D.hinmei(i) = "ダクト用部材"

            H_D.Hinban(i) = " "
            H_D.suryou(i) = 1
            H_D.Kingaku(i) = 0
            H_D.Plan(i) = 500
            H_D.FloorID(i) = CShort(10)
            H_D.EstimateFlg(i) = H_D.bangou(i)
            i = i + 1
            sCount = i + 1

            H_D.bangou(i) = 311
            H_D.hinmei(i) = "ダクト用部材(空調)"

            H_D.Hinban(i) = " "
            H_D.suryou(i) = 1
            H_D.Kingaku(i) = 0
            H_D.Plan(i) = 500
            H_D.FloorID(i) = CShort(10)
            H_D.EstimateFlg(i) = H_D.bangou(i)
            i = i + 1
            sCount = i + 1


            Dim M0, M1 As Short
            '**** INSERT START ********************************
            mintOldData = 0

            ' Whether tblBuzaiK already holds rows for 310 or 311 decides how the duct routines
            ' are called below. Both paths run SetDuctMitu before SetDuctNeedLen, and both come
            ' before the pricing pass.
            gcmd.CommandText = "select * from tblBuzaiK " & " " & "WHERE (RoomID=310 Or RoomID=311) ORDER BY Syu"
            gdbRD = gcmd.ExecuteReader()
            blnFlg = gdbRD.HasRows
            gdbRD.Close()

            If blnFlg = False Then
                '関数によりダクト部材を作成する為
                If mintDuctCalcSw = 1 Then SetDuctMitu() : SetDuctNeedLen()
                If gIni.intEcoMode = 1 And mintDuctCalcSw = 0 Then
                    ' On each of these paths mintOldData is left at 0, which sends product entries
                    ' through the Syu-filtered branch at 886.
                    mintOldData = 0
                Else
                    If gIni.intEcoMode = 1 And L_W.PlanNo <= 60 Then
                        mintOldData = 2        '再見積りからの装置表
                    End If
                    mintOldData = 0             '2004/04/22
                End If
            Else
                If mintDuctCalcSw = 1 Then

                    ' The wait cursor is shown only while the duct routines run for existing duct
                    ' rows.
                    frmMain.Cursor = Cursors.WaitCursor

                    SetDuctMitu()
                    SetDuctNeedLen()

                    frmMain.Cursor = Cursors.Default

                End If
            End If

            '****  INSERT END *** ****************************************

            M0 = 0
            M1 = 0
            ' These are other-material entries as in the newer layout, one per distinct RoomID
            ' from 400 to 499. This time they come from tblBuzaiK and are grouped by the RoomID,
            ' Syu ordering.
            gcmd.CommandText = "select * from tblBuzaiK " & " " & "WHERE (RoomID>=400 and RoomID<500) ORDER BY RoomID,Syu"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then

            Else

                Do While gdbRD.Read

                    M0 = CIntSafty(gdbRD("RoomID").ToString)

                    If M0 = Nothing Then
                        M0 = 400
                    End If

                    If M0 = M1 Then
                    Else
                        H_D.bangou(i) = M0
                        H_D.hinmei(i) = "その他部材"
                        H_D.Hinban(i) = " "
                        H_D.suryou(i) = 1
                        H_D.Kingaku(i) = 0
                        H_D.Plan(i) = 500
                        H_D.FloorID(i) = CShort(10)
                        H_D.EstimateFlg(i) = H_D.bangou(i)
                        i = i + 1
                        sCount = i + 1
                    End If
                    M1 = M0

                Loop

            End If
            gdbRD.Close()


            '*****　装置表に入る部材金額を個別決定
            For sAryCnt = 0 To UBound(H_D.bangou) - 1
                iMKingaku(0) = 0
                lngPrice = 0
                snLNum = 1
                gcmd.CommandText = "select * from tblBuzaiK " & " " & "WHERE RoomID=" & H_D.bangou(sAryCnt) & " " & "ORDER BY Syu"
                gdbRD = gcmd.ExecuteReader()
                If Not gdbRD.HasRows Then
                Else
                    Do While gdbRD.Read


                        ' IDs below 310 or from 1000 up are product groups and HontID entries. IDs
                        ' from 310 to 999 are duct and other-material entries, handled in the Else
                        ' part with fewer exclusions.
                        If CIntSafty(H_D.bangou(sAryCnt)) < 310 Or CIntSafty(H_D.bangou(sAryCnt)) >= 1000 Then

                            If mintOldData = 1 Then
                                lngPrice = CalcTaskPrice(gdbRD("Tanka"))
                                '2003/09/19 INSERT START --------------------
                                lngTanka = GetTanka(gdbRD("HinbanB"))
                                If lngTanka > 0 And lngTanka <> gdbRD("Tanka") Then
                                    lngPrice = CalcTaskPrice(lngTanka)
                                End If
                                If lngTanka = 0 And gintTanka3_NG = 1 Then lngPrice = CalcTaskPrice(lngTanka)
                                '2003/09/19 INSERT END ----------------------
                            Else
                                ' Rows of Syu 1 or 8 add nothing. Other rows are excluded by the
                                ' same switch, no-estimate and Out_Flg rules as in the newer
                                ' layout.
                                Select Case gdbRD("Syu")
                                    Case 1, 8

                                    Case Else
                                        intMitsumoriCnt = 0
                                        If gintSwFlg = 1 Then
                                            '再見積品は予定構成品扱い
                                            intEcoFlg = GetKikiFlg_N(gdbRD("HinbanB").ToString)
                                            If IsSW(intEcoFlg) = 1 Then
                                                intMitsumoriCnt = 1
                                            End If
                                        End If

                                        '2003/08/25 INSERT START ------------------
                                        intNotEstimate = GetNoEstimate(gdbRD("HinbanB").ToString)
                                        If intNotEstimate = 1 Then
                                            intMitsumoriCnt = 1
                                        End If
                                        '2003/08/25 INSERT END --------------------

                                        '2003/09/08 INSERT START ------------------
                                        If CIntSafty(gdbRD("Out_Flg").ToString) = 1 Then
                                            intMitsumoriCnt = 1
                                        End If
                                        '2003/09/08 INSERT END --------------------


                                        If intMitsumoriCnt = 0 Then
                                            lngPrice = CalcTaskPrice(gdbRD("Tanka"))

                                            '2003/09/19 INSERT START --------------------
                                            lngTanka = GetTanka(gdbRD("HinbanB").ToString)

                                            '2003/10/30 INSERT START -----
                                            Dim iNum As Integer = 0

                                            ' A positive result from Get_PacTanka_Set takes
                                            ' precedence over GetTanka. It then goes through the
                                            ' same compare with Tanka and the same zero-price
                                            ' rule.
                                            iNum = Get_PacTanka_Set(gdbRD("HinbanB").ToString, H_D.bangou(sAryCnt))
                                            If iNum > 0 Then
                                                lngTanka = iNum
                                            End If
                                            '2003/10/30 INSERT END -------

                                            If lngTanka > 0 And lngTanka <> gdbRD("Tanka") Then
                                                lngPrice = CalcTaskPrice(lngTanka)
                                            End If

                                            If lngTanka = 0 And gintTanka3_NG = 1 Then
                                                lngPrice = CalcTaskPrice(lngTanka)
                                            End If
                                            '2003/09/19 INSERT END ----------------------

                                            snLNum = gdbRD("Daisu")
                                            iMKingaku(0) = iMKingaku(0) + CLngSafty(lngPrice * snLNum)
                                        End If
                                End Select
                            End If
                        Else

                            '2003/08/25 INSERT START ------------------
                            intNotEstimate = GetNoEstimate(gdbRD("HinbanB").ToString)
                            ' For duct and other-material entries, only no-estimate products and
                            ' Out_Flg 1 rows are skipped. The jump to LabelNP bypasses just the
                            ' current row.
                            If intNotEstimate = 1 Then
                                GoTo LabelNP
                            End If
                            '2003/08/25 INSERT END --------------------

                            '2003/09/08 INSERT START ------------------
                            If CIntSafty(gdbRD("Out_Flg").ToString) <> 1 Then
                                '2003/09/08 INSERT END --------------------

                                lngPrice = CalcTaskPrice(gdbRD("Tanka"))

                                '2003/09/19 INSERT START --------------------
                                lngTanka = GetTanka(gdbRD("HinbanB"))
                                If lngTanka > 0 And lngTanka <> gdbRD("Tanka") Then
                                    lngPrice = CalcTaskPrice(lngTanka)
                                End If
                                If lngTanka = 0 And gintTanka3_NG = 1 Then lngPrice = CalcTaskPrice(lngTanka)
                                '2003/09/19 INSERT END ----------------------


                                snLNum = gdbRD("Daisu")
                                iMKingaku(0) = iMKingaku(0) + CLngSafty(lngPrice * snLNum)

                                '2003/09/08 INSERT START ------------------
                            End If
                            '2003/09/08 INSERT END --------------------

LabelNP:        '2003/08/25 INSERT
                        End If
                    Loop

                    H_D.Kingaku(sAryCnt) = iMKingaku(0)

                End If
                gdbRD.Close()
            Next

            '個数の設定を行う
            For sAryCnt = sCount To UBound(H_D.bangou) - 1
                iMKingaku(0) = 0
                lngPrice = CalcTaskPrice(H_D.Kingaku(sAryCnt))
                snLNum = H_D.suryou(sAryCnt)
                iMKingaku(0) = CLngSafty(lngPrice * snLNum)
                gcmd.CommandText = "select * from tblBuzai " & " " & "WHERE RoomID=" & CIntSafty(H_D.bangou(sAryCnt))
                gdbRD = gcmd.ExecuteReader()
                If Not gdbRD.HasRows Then
                Else
                    sMUpCount = 0
                    Do While gdbRD.Read


                        If CIntSafty(gdbRD("RoomIDSub")) = CIntSafty(H_D.RoomIDSub(sAryCnt)) Then

                            If CIntSafty(gdbRD("Out_Flg").ToString) = 1 Then
                            Else
                                lngPrice = CalcTaskPrice(gdbRD("Tanka"))

                                '2003/09/19 INSERT START --------------------
                                lngTanka = GetTanka(gdbRD("HinbanB"))
                                If lngTanka > 0 And lngTanka <> gdbRD("Tanka") Then
                                    lngPrice = CalcTaskPrice(lngTanka)
                                End If
                                If lngTanka = 0 And gintTanka3_NG = 1 Then lngPrice = CalcTaskPrice(lngTanka)
                                '2003/09/19 INSERT END ----------------------


                                snLNum = gdbRD("Daisu")
                                iMKingaku(0) = iMKingaku(0) + CLngSafty(lngPrice * snLNum)
                                sMUpCount = sMUpCount + 1
                            End If

                        End If
                    Loop

                End If
                gdbRD.Close()

                H_D.Kingaku(sAryCnt) = iMKingaku(0)

            Next


            '*****　製品品番の集計値を求める  
            sTurn = 0

            ' The same all-but-last sum gives the older layout's total.
            For sAryCnt = 0 To UBound(H_D.bangou) - 1
                sTurn = sTurn + H_D.Kingaku(sAryCnt)
            Next

            H_D.goukei = sTurn


        End If


        '金額集計対応 2014.10.02 st add
        Call OpenBukkenDB()
        ' OleDb binds ? placeholders by position, so the @KanriNo name plays no part in matching.
        gcmdKen.CommandText = "select * from tblKenmei WHERE KanriNo=?"
        gcmdKen.Parameters.Clear()
        gcmdKen.Parameters.AddWithValue("@KanriNo", Trim(L_W.KanriNo))
        gdbRD = gcmdKen.ExecuteReader()
        blnFlg = gdbRD.HasRows
        gdbRD.Close()

        If blnFlg = True Then
            ' The UPDATE reuses the KanriNo parameter added for the SELECT, because
            ' Parameters.Clear comes only after it. The total is written only when a tblKenmei row
            ' exists for the trimmed KanriNo.
            gcmdKen.CommandText = "UPDATE tblKenmei SET Estimate=" & sTurn & " WHERE KanriNo=?"
            gcmdKen.ExecuteNonQuery()
        End If
        gcmdKen.Parameters.Clear()
        ' The project database connection opened by OpenBukkenDB is closed once the total has been
        ' written.
        If gcnKenmeiDatabase.State = ConnectionState.Open Then
            gcnKenmeiDatabase.Close()
        End If
        '金額集計対応 2014.10.02 ed add

        Return True

        '*********************************************************

ErrorHandler:
        ' When ErrMsg returns True, execution continues at the statement after the failing one.
        ' That can leave a partly filled H_D, and the rest of the method still runs.
        If ErrMsg(Err.Number, "Get_HyousiData") Then
            Resume Next
        End If
        '*********************************************************

        If gdbRDMst IsNot Nothing AndAlso Not gdbRDMst.IsClosed Then gdbRDMst.Close()
        ' Each shared reader is closed only when it is set and still open. Readers already closed
        ' before the error are left as they are.
        If gdbRD IsNot Nothing AndAlso Not gdbRD.IsClosed Then gdbRD.Close()
        If gdbRDHead IsNot Nothing AndAlso Not gdbRDHead.IsClosed Then gdbRDHead.Close()
        If gcnKenmeiDatabase IsNot Nothing AndAlso gcnKenmeiDatabase.State = ConnectionState.Open Then gcnKenmeiDatabase.Close()

        Exit Function

    End Function

End Module
