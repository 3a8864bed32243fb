Partial Module basSetDuctA

    ''' <summary>
    ''' Table C (個別 rooms) of ProcessPageInCalcDuct, as a routine of its own with its grid columns taken by
    ''' the part's DuctCIndex/HontaiIndex/BuzaiIndex names, so 007 (whose table B comes from 010's ProcessPageInCalcDuct)
    ''' fills its own table-C layout with it. intRasa is tblBukken.DuctRASA and w the floor key left by table B, as
    ''' ProcessPageInCalcDuct passes them.
    ''' </summary>
    Sub ProcessPageInCalcDuctC(ByVal intRasa As Short, ByVal w As Short)

        Dim decQ As Decimal
        Dim intCount As Short
        Dim p As Short
        Dim q As Short
        Dim l As Short
        Dim i As Short
        Dim j As Short
        Dim decMaxSQ As Decimal
        Dim intNotchNo As Short
        Dim Flr As String
        Dim decDummy As Decimal
        Dim strZone As String
        Dim intAddCount As Short
        Dim strRoomName As String = ""
        Dim intZone As Short
        Dim k1 As Short
        Dim k2 As Short
        Dim intKikiFlg As Integer
        Dim l1 As Short
        Dim l2 As Short
        Dim CfmFlr As String
        Dim col As C1.Win.C1FlexGrid.CellStyle
        Dim rg As C1.Win.C1FlexGrid.CellRange
        Dim decNonQ As Decimal
        Dim decNuQ As Decimal
        Dim strBuzaiName As String
        Dim strDummy As String
        Dim intKikiNo As Short
        Dim intFloorNo As Short
        Dim intKikiType As Short
        Dim intRoomID As Short
        Dim intVentChk As Short
        Dim decSQ As Decimal
        Dim decAir As Decimal
        Dim decRateQ As Decimal

        ' Reads VentChk from tblBukken. If several rows come back, the last one wins, and an empty
        ' field counts as 0. Only the value 1 later switches the ventilation figure to
        ' CalcNeedQforflexDuctC.
        intRoomID = 0
        strBuzaiName = ""
        intVentChk = 0
        gcmd.CommandText = "select * from tblBukken "

        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read
            If gdbRD("VentChk").ToString = "" Then
                intVentChk = 0
            Else
                intVentChk = CIntSafty(gdbRD("VentChk"))
            End If
        Loop
        gdbRD.Close()

        ' Data rows begin at row 2. l always points at the next empty row, and the grow step after
        ' each written row keeps that spare row in existence.
        l = 2
        frmMain.flexDuctC.Rows.Count = 3

        For i = 1 To frmMain.flexSystem2.Rows.Count - 1

            ' Rows typed "*局所" are skipped outright. Of the rest, only those whose Kobetu cell
            ' equals 1 get a row in this table.
            If frmMain.flexSystem2(i, HontaiIndex.Syu) = "*局所" Then Continue For

            If frmMain.flexSystem2(i, HontaiIndex.Kobetu) = 1 Then

                ' Reset for each unit, so a unit with no matching part row in flexBuzai gets an
                ' empty floor, an empty room name and RoomID 0 rather than the previous unit's
                ' values.
                Flr = ""
                intRoomID = 0
                strRoomName = ""

                For j = 1 To frmMain.flexBuzai.Rows.Count - 1

                    If frmMain.flexBuzai(j, BuzaiIndex.BuzaiID) = frmMain.flexSystem2(i, HontaiIndex.BuzaiID) Then

                        Flr = frmMain.flexBuzai(j, BuzaiIndex.FloorName)
                        strRoomName = frmMain.flexBuzai(j, BuzaiIndex.RoomName)
                        intRoomID = frmMain.flexBuzai(j, BuzaiIndex.RoomID)
                        Exit For

                    End If

                Next j

                ' The first part of this unit whose Kigou is "E" or "F" supplies the Hinban handed
                ' to GetNonDuctQ. If there is no such part, the value stays empty.
                strBuzaiName = ""
                For j = 1 To frmMain.flexBuzai.Rows.Count - 1

                    If frmMain.flexBuzai(j, BuzaiIndex.HontID) = frmMain.flexSystem2(i, HontaiIndex.HontID) Then

                        If frmMain.flexBuzai(j, BuzaiIndex.Kigou) = "E" Or frmMain.flexBuzai(j, BuzaiIndex.Kigou) = "F" Then
                            strBuzaiName = frmMain.flexBuzai(j, BuzaiIndex.Hinban)
                            Exit For
                        End If

                    End If

                Next j

                frmMain.flexDuctC(l, DuctCIndex.Floor) = Flr
                strZone = frmMain.flexSystem2(i, HontaiIndex.ProductNo)
                frmMain.flexDuctC(l, DuctCIndex.Hinban) = strZone
                frmMain.flexDuctC(l, DuctCIndex.HontID) = frmMain.flexSystem2(i, HontaiIndex.HontID)

                ' There are two sources for the air volumes. If the unit already carries a
                ' positive SAQ1 or RAQ1, those are shown as InQ/OutQ and scaled into Q0. Otherwise
                ' all three values come from GetNonDuctQ in the Else branch.
                If CDecSafty(frmMain.flexSystem2(i, HontaiIndex.SAQ1)) > 0 Or CDecSafty(frmMain.flexSystem2(i, HontaiIndex.RAQ1)) > 0 Then

                    intZone = 0
                    decDummy = 1

                    ' decDummy is the factor from GetEffect for this product number and HontID. It
                    ' stays the multiplier for Q0 unless it is recomputed below.
                    intZone = CIntSafty(frmMain.flexSystem2(i, HontaiIndex.HontID))
                    '補正値
                    decDummy = GetEffect(strZone, intZone)

                    decQ = CDecSafty(frmMain.flexSystem2(i, HontaiIndex.SAQ1))
                    frmMain.flexDuctC(l, DuctCIndex.InQ) = Format(decQ, "0.00")

                    decQ = CDecSafty(frmMain.flexSystem2(i, HontaiIndex.RAQ1))
                    frmMain.flexDuctC(l, DuctCIndex.OutQ) = Format(decQ, "0.00")

                    ' The global SelectRASA is saved in k1 and restored after Q0 is set. When
                    ' IsGyoumu12 gives 1 for this unit's kiki flag, SelectRASA and SelectNoti are
                    ' set for the side chosen by intRasa (RA notch with 0, SA notch with 1) and
                    ' GetEffect is called again. For example, RAQ1 120 with a factor of 0.9 and
                    ' intRasa 1 gives Q0 "108.00".
                    k1 = SelectRASA
                    k2 = IsGyoumu12(GetKikiFlg_N(strZone))
                    If intRasa = 1 Then
                        If k2 = 1 Then
                            SelectRASA = 0
                            SelectNoti = frmMain.flexSystem2(i, HontaiIndex.RASelectNotch)
                            decDummy = GetEffect(strZone, intZone)
                        End If
                        decQ = CDecSafty(frmMain.flexSystem2(i, HontaiIndex.RAQ1))
                        decQ = decQ * decDummy
                        frmMain.flexDuctC(l, DuctCIndex.Q0) = Format(decQ, "0.00")
                        SelectRASA = k1
                    Else
                        If k2 = 1 Then
                            SelectRASA = 1
                            SelectNoti = frmMain.flexSystem2(i, HontaiIndex.SASelectNotch)
                            decDummy = GetEffect(strZone, intZone)
                        End If
                        decQ = CDecSafty(frmMain.flexSystem2(i, HontaiIndex.SAQ1))
                        decQ = decQ * decDummy
                        frmMain.flexDuctC(l, DuctCIndex.Q0) = Format(decQ, "0.00")
                        SelectRASA = k1
                    End If

                    ' For KikiType 4, the InQ cell is painted gold, or the OutQ cell when InQ
                    ' shows zero.
                    If CIntSafty(frmMain.flexSystem2(i, HontaiIndex.KikiType)) = 4 Then
                        col = frmMain.flexDuctC.Styles.Add("Gold")
                        col.BackColor = System.Drawing.Color.Gold
                        If CDecSafty(frmMain.flexDuctC(l, DuctCIndex.InQ)) <> 0 Then
                            rg = frmMain.flexDuctC.GetCellRange(l, DuctCIndex.InQ, l, DuctCIndex.InQ)
                        Else
                            rg = frmMain.flexDuctC.GetCellRange(l, DuctCIndex.OutQ, l, DuctCIndex.OutQ)
                        End If
                        Debug.Print(frmMain.flexSystem2(i, HontaiIndex.Rotation))
                        rg.Style = col
                    End If

                    ' NotchType holds the notch count and SelectNotch a 1-based choice. A choice
                    ' of 0 is read as 1, so the index intAddCount - 1 is never -1. A count of 0
                    ' leaves Noti empty.
                    intCount = frmMain.flexSystem2(i, HontaiIndex.NotchType)
                    intAddCount = frmMain.flexSystem2(i, HontaiIndex.SelectNotch)
                    If intAddCount = 0 Then
                        intAddCount = 1
                    End If

                    If intCount > 0 Then

                        frmMain.cboNotch.Items.Clear()

                        intKikiFlg = GetKikiFlg_N(strZone)
                        ' Where IsGyoumu10 gives 1, the key is the SA notch followed by the RA
                        ' notch, two digits each (SA 3 and RA 1 give "0301"). The key is located
                        ' in lstNotch10, and the cboNotch item at the same index is taken, so the
                        ' two lists are read as parallel. With no match, Noti stays empty.
                        If IsGyoumu10(intKikiFlg) = 1 Then

                            intNotchNo = 0
                            SetNotchOnOff(strZone, intNotchNo, frmMain.lstNotchOnOff)
                            SetNotch10(frmMain.cboNotch, frmMain.cboNotchKAll, frmMain.lstNotch10, frmMain.lstNotchOnOff, intKikiFlg, intNotchNo)

                            l1 = 0
                            l2 = 0
                            CfmFlr = ""
                            l2 = CIntSafty(frmMain.flexSystem2(i, HontaiIndex.SASelectNotch))
                            l1 = CIntSafty(frmMain.flexSystem2(i, HontaiIndex.RASelectNotch))
                            CfmFlr = Format(l2, "00") & Format(l1, "00")

                            For p = 0 To frmMain.lstNotch10.Items.Count - 1

                                If frmMain.lstNotch10.Items(p) = CfmFlr Then
                                    frmMain.cboNotch.SelectedIndex = p
                                    frmMain.flexDuctC(l, DuctCIndex.Noti) = frmMain.cboNotch.Items(p)
                                    Exit For
                                End If

                            Next

                        Else

                            ' Other units take the combo item at SelectNotch - 1 after SetNotch
                            ' fills the combo from the notch count. An empty item is shown as
                            ' "強弱なし".
                            SetNotch(intCount, frmMain.cboNotch)

                            If frmMain.cboNotch.Items(intAddCount - 1) = "" Then
                                frmMain.flexDuctC(l, DuctCIndex.Noti) = "強弱なし"
                            Else
                                frmMain.flexDuctC(l, DuctCIndex.Noti) = frmMain.cboNotch.Items(intAddCount - 1)
                            End If
                        End If

                    End If
                Else

                    ' Zeroed so that GetNonDuctQ alone decides the OutQ and InQ written below.
                    decNonQ = 0
                    decNuQ = 0
                    strDummy = ""

                    intAddCount = frmMain.flexSystem2(i, HontaiIndex.SelectNotch)
                    If intAddCount = 0 Then intAddCount = 1

                    ' The global gintHinbanSw is reset for each such unit and set to 1 for the
                    ' listed Syu values before GetNonDuctQ runs.
                    gintHinbanSw = 0
                    If frmMain.flexSystem2(i, HontaiIndex.Syu) = "局所" Then gintHinbanSw = 1
                    If frmMain.flexSystem2(i, HontaiIndex.Syu) = "*局所" Then gintHinbanSw = 1
                    If frmMain.flexSystem2(i, HontaiIndex.Syu) = "空調" Then gintHinbanSw = 1
                    If frmMain.flexSystem2(i, HontaiIndex.Syu) = "循環" Then gintHinbanSw = 1
                    If frmMain.flexSystem2(i, HontaiIndex.Syu) = "PAC" Then gintHinbanSw = 1

                    Call GetNonDuctQ(strZone, strBuzaiName, decQ, decNonQ, decNuQ, intAddCount, intCount, strDummy)

                    ' KikiType 24 units also go through getQhiDuctQ before the values are written.
                    ' The unit's BuzaiID is passed as the floor number and its HontID as the kiki
                    ' number.
                    If frmMain.flexSystem2(i, HontaiIndex.KikiType) = 24 Then
                        intFloorNo = CIntSafty(frmMain.flexSystem2(i, HontaiIndex.BuzaiID))
                        intKikiNo = CIntSafty(frmMain.flexSystem2(i, HontaiIndex.HontID))
                        Call getQhiDuctQ(intKikiNo, intFloorNo, decNonQ, decQ, decNuQ)
                    End If

                    ' decNonQ is shown as OutQ and decNuQ as InQ, matching how the other branch
                    ' shows RAQ1 and SAQ1.
                    frmMain.flexDuctC(l, DuctCIndex.OutQ) = Format(decNonQ, "0.00")
                    frmMain.flexDuctC(l, DuctCIndex.Q0) = Format(decQ, "0.00")
                    frmMain.flexDuctC(l, DuctCIndex.InQ) = Format(decNuQ, "0.00")

                    intKikiFlg = GetKikiFlg_N(strZone)
                    intKikiType = GetKikiType(intKikiFlg)

                    ' For kiki types 1, 12, 23, 24 and 120, the Q0 from GetNonDuctQ is kept. For
                    ' any other type, Q0 is replaced by the return-side volume when intRasa is 1
                    ' and by the supply-side volume otherwise.
                    If intKikiType = 1 Or intKikiType = 24 Or intKikiType = 23 Or intKikiType = 12 Or intKikiType = 120 Then
                    Else
                        If intRasa = 1 Then
                            decQ = decNonQ
                        Else
                            decQ = decNuQ
                        End If
                        frmMain.flexDuctC(l, DuctCIndex.Q0) = Format(decQ, "0.00")
                    End If

                    Debug.Print(frmMain.cboNotch.Items.Count)
                    ' cboNotch is not refilled in this branch, so the label comes from whatever
                    ' the combo holds at this point. An empty combo gives a blank label.
                    If frmMain.cboNotch.Items.Count = 0 Then
                        strDummy = ""
                    Else
                        strDummy = frmMain.cboNotch.Items(intAddCount - 1)
                    End If
                    frmMain.flexDuctC(l, DuctCIndex.Noti) = strDummy

                    ' The computed volumes are written back to flexSystem2 as RAQ1 and SAQ1, so
                    ' later readers of that grid see them.
                    frmMain.flexSystem2(i, HontaiIndex.RAQ1) = decNonQ
                    frmMain.flexSystem2(i, HontaiIndex.SAQ1) = decNuQ

                End If

                decSQ = 0

                ' RoomID is stored even when it is 0. Such rows skip the tblRoom lookup and keep
                ' an empty NeedQ and FloorID.
                frmMain.flexDuctC(l, DuctCIndex.RoomID) = intRoomID

                If intRoomID > 0 Then

                    frmMain.flexDuctC(l, DuctCIndex.RoomName) = strRoomName

                    gcmd.CommandText = "select * from tblRoom  WHERE RoomID=" & intRoomID & " order by RoomID"

                    gdbRD = gcmd.ExecuteReader

                    Do While gdbRD.Read

                        ' The needed volume is area times height passed through fRound_Cap(0,
                        ' ...), then multiplied by the ventilation figure and passed through
                        ' fRound_Cap(1, ...). Before rounding, area 10 and height 2.4 give 24, and
                        ' a ventilation figure of 0.5 gives NeedQ 12. NeedQ and FloorID keep the
                        ' values from the last row read.
                        decMaxSQ = gdbRD("Roomarea") * gdbRD("Roomheight")
                        decMaxSQ = fRound_Cap(0, decMaxSQ)
                        decSQ = decSQ + decMaxSQ

                        If CDecSafty(gdbRD("Ventilation")) <> 0 Then
                            frmMain.flexDuctC(l, DuctCIndex.VentCnt) = Format(CDecSafty(gdbRD("Ventilation")), "0.00")
                        End If

                        decAir = gdbRD("Ventilation")
                        decRateQ = gdbRD("Roomheight")

                        ' With VentChk 1, the ventilation figure used and shown is replaced by
                        ' CalcNeedQforflexDuctC of the stored figure and the room height.
                        If intVentChk = 1 Then
                            decAir = CalcNeedQforflexDuctC(decAir, decRateQ)
                            frmMain.flexDuctC(l, DuctCIndex.VentCnt) = Format(decAir, "0.00")
                        End If

                        decMaxSQ = decMaxSQ * decAir
                        decMaxSQ = fRound_Cap(1, decMaxSQ)
                        frmMain.flexDuctC(l, DuctCIndex.NeedQ) = decMaxSQ
                        frmMain.flexDuctC(l, DuctCIndex.FloorID) = CIntSafty(gdbRD("FloorID").ToString)

                    Loop
                    gdbRD.Close()
                End If

                strDummy = ""
                ' This is the first judgement, for the row alone: "適合" when NeedQ is at most Q0,
                ' otherwise "不適合". For example, NeedQ 12 against Q0 15.00 passes. Rows of one room
                ' are judged again together after the sort.
                decMaxSQ = CDec(frmMain.flexDuctC(l, DuctCIndex.NeedQ))
                decQ = CDec(frmMain.flexDuctC(l, DuctCIndex.Q0))

                If decMaxSQ <= decQ Then
                    strDummy = "適合"
                Else
                    strDummy = "不適合"
                End If
                frmMain.flexDuctC(l, DuctCIndex.Hantei) = strDummy

                ' When tblRoom gave no FloorID, one is derived from the floor label. The first
                ' table maps labels such as "２Ｆ" to 20 and "2F-1" to 21. The second overrides that
                ' with 1 to 9 when the label equals an L_W.Floor constant. A label matching
                ' neither keeps the current w: the caller's value, or whatever an earlier row set.
                If CIntSafty(frmMain.flexDuctC(l, DuctCIndex.FloorID)) = 0 Then
                    Select Case Flr
                        Case "１Ｆ" : w = 10
                        Case "1F-1" : w = 11
                        Case "1F-2" : w = 12
                        Case "1F-3" : w = 13
                        Case "1-2F" : w = 14
                        Case "２Ｆ" : w = 20
                        Case "2F-1" : w = 21
                        Case "2F-2" : w = 22
                        Case "2F-3" : w = 23
                        Case "2-3F" : w = 24
                        Case "３Ｆ" : w = 30
                        Case "3F-1" : w = 31
                        Case "3F-2" : w = 32
                        Case "3F-3" : w = 33
                        Case "3-4F" : w = 34
                        Case "４Ｆ" : w = 40
                        Case "地階" : w = 50
                        Case "全体" : w = 60
                        Case "ロフト" : w = 70
                    End Select

                    Select Case Flr
                        Case L_W.Floor_1 : w = 1
                        Case L_W.Floor_2 : w = 2
                        Case L_W.Floor_3 : w = 3
                        Case L_W.Floor_4 : w = 4
                        Case L_W.Floor_5 : w = 5
                        Case L_W.Floor_6 : w = 6
                        Case L_W.Floor_7 : w = 7
                        Case L_W.Floor_8 : w = 8
                        Case L_W.Floor_9 : w = 9
                    End Select

                    frmMain.flexDuctC(l, DuctCIndex.FloorID) = w
                End If

                ' LineNo holds the flexSystem2 row index and is the second sort key, so rows of
                ' one FloorID keep the unit order.
                frmMain.flexDuctC(l, DuctCIndex.LineNo) = i
                l = l + 1
                If frmMain.flexDuctC.Rows.Count <= l Then
                    frmMain.flexDuctC.Rows.Count = l + 1
                End If

            End If

        Next

        ' Drops the spare row left after the last written row. With no units at all, this brings
        ' the count back to 2.
        If frmMain.flexDuctC.Rows.Count > 2 Then
            frmMain.flexDuctC.Rows.Count -= 1
        End If

        Dim intFlr() As Short
        Dim intCnt As Short
        Dim intRowC As Short
        Dim intRoomdata As Short

        ' Collects the RoomIDs of tblRoom rows with ApplyKbn=2. The array holds indexes 0 to 500.
        ReDim intFlr(500)
        intCnt = 0
        intRowC = 0
        intRoomdata = 0

        For p = 0 To 500
            intFlr(p) = 0
        Next

        gcmd.CommandText = "select * from tblRoom  WHERE ApplyKbn=2 order by RoomID"

        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read

            intFlr(intCnt) = CLngSafty(gdbRD("RoomID").ToString)

            intCnt = intCnt + 1

        Loop

        gdbRD.Close()

        ' Each collected room that no row in the table already references gets a row of its own.
        ' The row has zero air volumes and the "不適合" marker, with floor, name, needed volume and
        ' FloorID taken from the room's first tblRoom row.
        If intCnt > 0 Then

            For p = 0 To intCnt - 1

                intRoomID = intFlr(p)
                intRoomdata = 0

                For intRowC = 1 To frmMain.flexDuctC.Rows.Count - 1
                    If frmMain.flexDuctC(intRowC, DuctCIndex.RoomID) = intRoomID Then
                        intRoomdata = 1
                        Exit For
                    End If
                Next intRowC

                If intRoomdata = 0 Then

                    frmMain.flexDuctC.Rows.Count += 1

                    l = frmMain.flexDuctC.Rows.Count - 1
                    frmMain.flexDuctC(l, DuctCIndex.Hinban) = ""
                    frmMain.flexDuctC(l, DuctCIndex.HontID) = 0

                    frmMain.flexDuctC(l, DuctCIndex.InQ) = "0.00"
                    frmMain.flexDuctC(l, DuctCIndex.OutQ) = "0.00"
                    frmMain.flexDuctC(l, DuctCIndex.Q0) = "0.00"

                    frmMain.flexDuctC(l, DuctCIndex.Noti) = ""
                    frmMain.flexDuctC(l, DuctCIndex.RoomID) = intRoomID

                    If intRoomID > 0 Then

                        gcmd.CommandText = "select * from tblRoom  WHERE RoomID=" & intRoomID & " order by RoomID"
                        gdbRD = gcmd.ExecuteReader
                        Do While gdbRD.Read
                            frmMain.flexDuctC(l, DuctCIndex.Floor) = gdbRD("Floor").ToString
                            frmMain.flexDuctC(l, DuctCIndex.RoomName) = gdbRD("RoomName").ToString

                            decMaxSQ = gdbRD("Roomarea") * gdbRD("Roomheight")
                            decMaxSQ = fRound_Cap(0, decMaxSQ)

                            If CDecSafty(gdbRD("Ventilation")) <> 0 Then
                                frmMain.flexDuctC(l, DuctCIndex.VentCnt) = Format(CDecSafty(gdbRD("Ventilation")), "0.00")
                            End If

                            decAir = gdbRD("Ventilation")

                            decRateQ = gdbRD("Roomheight")

                            If intVentChk = 1 Then

                                decAir = CalcNeedQforflexDuctC(decAir, decRateQ)

                                frmMain.flexDuctC(l, DuctCIndex.VentCnt) = Format(decAir, "0.00")

                            End If

                            decMaxSQ = decMaxSQ * decAir
                            decMaxSQ = fRound_Cap(1, decMaxSQ)

                            frmMain.flexDuctC(l, DuctCIndex.NeedQ) = decMaxSQ

                            frmMain.flexDuctC(l, DuctCIndex.FloorID) = CIntSafty(gdbRD("FloorID").ToString)

                            Exit Do
                        Loop
                        gdbRD.Close()

                    End If
                    ' Q0 is "0.00" here, so the group check below passes this row only if rows
                    ' merged into it add enough Q0 or its NeedQ is 0 or less.
                    strDummy = "不適合"

                    frmMain.flexDuctC(l, DuctCIndex.Hantei) = strDummy
                    ' After the unit loop, i equals flexSystem2.Rows.Count, one past every unit
                    ' row index. These rows therefore sort after the unit rows of the same
                    ' FloorID.
                    frmMain.flexDuctC(l, DuctCIndex.LineNo) = i
                End If

            Next

        End If

        'フロアでソート
        Dim srtFlags As C1.Win.C1FlexGrid.SortFlags
        ' Sorts ascending by FloorID, then LineNo. The grouping pass below merges only rows that
        ' this order leaves next to each other.
        srtFlags = C1.Win.C1FlexGrid.SortFlags.Ascending Or C1.Win.C1FlexGrid.SortFlags.IgnoreCase
        frmMain.flexDuctC.Sort(srtFlags, DuctCIndex.FloorID, DuctCIndex.LineNo)

        Dim decQnec As Decimal          '必要Ｑ
        Dim decQnow As Decimal
        Dim rN As Short
        Dim rNtemp As Short
        Dim P2_W As Decimal
        Dim decRate As Decimal
        Dim col1 As C1.Win.C1FlexGrid.CellStyle
        Dim col2 As C1.Win.C1FlexGrid.CellStyle
        Dim rg1 As C1.Win.C1FlexGrid.CellRange
        Dim rg2 As C1.Win.C1FlexGrid.CellRange

        decQnec = 0
        decQnow = 0
        rN = 0
        rNtemp = 0
        P2_W = 0

        ' Walks the sorted rows from row 2. Each row p opens a group that absorbs the following
        ' rows while they share its nonzero RoomID. Their Q0 is added to p's, their Hantei, NeedQ
        ' and VentCnt become " － ", and their room name is cleared. Rows with RoomID 0 never
        ' absorb and never join a group. For two rows of one room with Q0 40 and 30 and NeedQ 60
        ' on the first row, 70 ≥ 60 gives "適合".
        For p = 2 To frmMain.flexDuctC.Rows.Count - 1
            rN = p
            rNtemp = p
            decQnec = CDecSafty(frmMain.flexDuctC(p, DuctCIndex.NeedQ))
            decQnow = CDecSafty(frmMain.flexDuctC(p, DuctCIndex.Q0))
            intRoomID = CIntSafty(frmMain.flexDuctC(p, DuctCIndex.RoomID))
            For q = p + 1 To frmMain.flexDuctC.Rows.Count - 1
                If CIntSafty(frmMain.flexDuctC(q, DuctCIndex.RoomID)) = 0 Then
                    rNtemp = q - 1
                    Exit For
                End If
                If CIntSafty(frmMain.flexDuctC(q, DuctCIndex.RoomID)) <> intRoomID Then
                    rNtemp = q - 1
                    Exit For
                End If

                decQnow = decQnow + CDecSafty(frmMain.flexDuctC(q, DuctCIndex.Q0))
                frmMain.flexDuctC(q, DuctCIndex.Hantei) = " － "
                frmMain.flexDuctC(q, DuctCIndex.NeedQ) = " － "
                frmMain.flexDuctC(q, DuctCIndex.VentCnt) = " － "
                frmMain.flexDuctC(q, DuctCIndex.RoomName) = ""
                rNtemp = q
            Next q
            If p = rN Then
                ' Hantei of the group's first row is rewritten from the summed Q0, in black for
                ' "適合" and red for "不適合".
                If decQnec <= decQnow Then
                    col1 = frmMain.flexDuctC.Styles.Add("Black")
                    col1.ForeColor = System.Drawing.Color.Black
                    rg1 = frmMain.flexDuctC.GetCellRange(p, DuctCIndex.Hantei, p, DuctCIndex.Hantei)
                    rg1.Style = col1
                    frmMain.flexDuctC(p, DuctCIndex.Hantei) = "適合"
                Else
                    col2 = frmMain.flexDuctC.Styles.Add("Red")
                    col2.ForeColor = System.Drawing.Color.Red
                    rg2 = frmMain.flexDuctC.GetCellRange(p, DuctCIndex.Hantei, p, DuctCIndex.Hantei)
                    rg2.Style = col2
                    frmMain.flexDuctC(p, DuctCIndex.Hantei) = "不適合"
                End If

                ' VentCnt on the group's first row becomes the summed Q0 divided by NeedQ/VentCnt,
                ' truncated to two decimals. For example, NeedQ 60 and VentCnt 0.5 give 120. A
                ' summed Q0 of 100 then gives 83.33 after multiplying by 100; Int gives 83, shown
                ' as "0.83". A VentCnt of 0 or empty leaves the cell unchanged.
                If CDecSafty(frmMain.flexDuctC(p, DuctCIndex.VentCnt)) > 0 Then
                    P2_W = CDecSafty(frmMain.flexDuctC(p, DuctCIndex.NeedQ)) / CDecSafty(frmMain.flexDuctC(p, DuctCIndex.VentCnt))
                Else
                    P2_W = 0
                End If

                If P2_W = 0 Then
                Else
                    decRate = (decQnow / P2_W) * 100
                    ' A zero rate skips Int and is shown as "0.00".
                    If decRate = 0 Then
                    Else
                        decRate = Int(decRate)
                    End If
                    decRate = decRate / 100
                    frmMain.flexDuctC(p, DuctCIndex.VentCnt) = Format(decRate, "0.00")
                End If
            End If

            ' Moving p to the group's last row makes Next continue from the first row after the
            ' group, so absorbed rows are never judged on their own.
            p = rNtemp

        Next

    End Sub

End Module
