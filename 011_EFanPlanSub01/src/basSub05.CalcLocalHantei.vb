' Sums, for each row of the Local grid, the airflow contributed by matching rows of the Kiki grid,
' and then judges each Local row fit or unfit against its NeedQ value. The method first clears
' each Local row's total and message. For every Kiki row it then tries up to five key slots, each
' made of an ID, IDSub and HoodID triple. Each matching, non-excluded Local row gets the Kiki
' row's CalcQ_SA or CalcQ_RA flow added. Along the way it copies descriptor columns from the first
' non-zero contributor, marks other contributors with ※, raises the Daisu count, and queries
' tblLocalKanki through the shared gcmd and gdbRD objects to flag conflicting BuzaiID values with
' 重複. A final pass shades excluded rows grey and writes 適合 or 不適合 with Judge_Sw 0 or 1.
Option Strict Off
Option Explicit On

Partial Module basSub05
	
	''' <summary>
	''' objTargetKiki supplies the flows and only has its Bikou column written. objTargetLocal is
	''' both matched against and updated. Row 0 of both grids is skipped everywhere as a header row.
	''' A Local row with Judge_Sw = 9 is left out of every match and keeps that value after the
	''' call. All other Local rows leave with Judge_Sw set to 0 or 1.
	''' </summary>
	Public Sub CalcLocalHantei(ByVal objTargetKiki As C1.Win.C1FlexGrid.C1FlexGrid, ByVal objTargetLocal As C1.Win.C1FlexGrid.C1FlexGrid)
		
		Dim intnaibuID As Short
		Dim interiaID As Short
		Dim interiasubID As Short
		Dim intSub0ID As Short
        Dim itchiID As Short
		Dim intSub1ID As Short
		Dim intSub2ID As Short
		Dim intBikoSW As Short
		' intFanID and strBzTan hold the HontID and TanNo of the last Kiki row that filled a Local
		' row's descriptor columns. They are never reset between slots or between Kiki rows, so
		' the Daisu check below compares against that pair across the whole call.
		Dim intFanID As Short
		Dim strBzTan As Short
        ' tmpCalcQ_SA holds the flow chosen for the current match, and is later reused for NeedQ.
        ' tmpKikiQ_Effect holds the Local row's running total before the current addition, so zero
        ' there means no non-zero flow has been added to that row yet.
        Dim tmpCalcQ_SA, tmpKikiQ_Effect As Single

        intnaibuID = 0
        intSub1ID = 0
        interiaID = 0
        intSub2ID = 0
        intSub0ID = 0
        interiasubID = 0
        itchiID = 0
        tmpKikiQ_Effect = 0
        tmpCalcQ_SA = 0
        intBikoSW = 0
        ' Because intFanID and strBzTan start at 0, the Daisu exception can only apply to a Kiki
        ' row with HontID 0 and a non-zero TanNo until some Kiki row fills a Local row's
        ' descriptors.
        intFanID = 0
        strBzTan = 0
        ' gintRoomIDMultiSW is module-wide state that starts at 0 on each call. It becomes 1 as
        ' soon as any Kiki row has an ID above zero in its second to fifth slot.
        gintRoomIDMultiSW = 0
        ' Only KikiQ_Effect and KanriMessage are cleared. Daisu, both Bikou columns and the
        ' descriptor columns keep what the grids already held. So Daisu counts on from its
        ' existing value, and a Qoa_Siyou filled by an earlier call stops the descriptor copy
        ' below.
        For interiaID = 1 To objTargetLocal.Rows.Count - 1
            objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiQ_Effect) = 0
            objTargetLocal.Item(interiaID, [flexRoomKIndex].KanriMessage) = ""
        Next interiaID
        ' Each Kiki row is tried once per slot, in order 1 to 5. One Kiki row can therefore add
        ' flow to up to five Local rows, or to the same Local row more than once if two of its
        ' slots carry identical keys.
        For intnaibuID = 1 To objTargetKiki.Rows.Count - 1
            '機器データ抽出
            '内部機器の送風量を取得
            intSub0ID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.ID))
            interiasubID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.IDSub))
            itchiID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HoodID))
            ' An ID of zero or less marks the slot as empty, so no Local row is scanned for it.
            If intSub0ID > 0 Then
                For interiaID = 1 To objTargetLocal.Rows.Count - 1
                    intBikoSW = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].Judge_Sw))
                    ' The empty Then branch is how Judge_Sw = 9 rows are skipped; their totals
                    ' stay at the reset value of 0 until the final pass blanks them.
                    If intBikoSW = 9 Then
                    Else
                        ' A match needs ID, IDSub and HoodID to be equal after integer conversion.
                        ' A zero IDSub or HoodID on the Kiki side matches a zero on the Local
                        ' side.
                        If intSub0ID = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].ID)) Then
                            If interiasubID = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].IDSub)) Then
                                If itchiID = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].HoodID)) Then
                                    ' RASA_Sw = 1 on the Local row picks the Kiki row's CalcQ_SA.
                                    ' Any other value picks CalcQ_RA.
                                    If CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].RASA_Sw)) = 1 Then
                                        tmpCalcQ_SA = CSngSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.CalcQ_SA))
                                    Else
                                        tmpCalcQ_SA = CSngSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.CalcQ_RA))
                                    End If
                                    ' Reads the total before adding to it. Example: a total of 0
                                    ' plus 120 becomes 120 with tmpKikiQ_Effect = 0, marking a
                                    ' first contribution. A later 80 makes it 200 with
                                    ' tmpKikiQ_Effect = 120.
                                    tmpKikiQ_Effect = CSngSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiQ_Effect))
                                    ' The sum is written back at once, so later slots and Kiki
                                    ' rows in this call see the updated total.
                                    objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiQ_Effect) = tmpKikiQ_Effect + tmpCalcQ_SA
                                    '管理メッセージ書き込み
                                    If tmpKikiQ_Effect = 0 And tmpCalcQ_SA > 0 And Not Trim(objTargetLocal.Item(interiaID, [flexRoomKIndex].Qoa_Siyou)) <> "" Then
                                        ' Every slot block copies from the same HontID2, DID2 and
                                        ' Name2 columns, whichever slot matched.
                                        objTargetLocal.Item(interiaID, [flexRoomKIndex].Qoa_System) = objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID2)
                                        objTargetLocal.Item(interiaID, [flexRoomKIndex].Qoa_Siyou) = objTargetKiki.Item(intnaibuID, LocalKikiIndex.DID2)
                                        objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiName) = objTargetKiki.Item(intnaibuID, LocalKikiIndex.Name2)
                                        ' Saves this Kiki row's HontID and TanNo as the reference
                                        ' pair for the Daisu check just below and for all later
                                        ' matches.
                                        intFanID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID))
                                        strBzTan = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo))
                                    Else
                                        ' The mark goes on the Kiki row, not the Local row, and
                                        ' nothing here clears it. A Kiki row marked in any slot
                                        ' keeps the ※.
                                        objTargetKiki.Item(intnaibuID, LocalKikiIndex.Bikou) = "※"
                                    End If

                                    '風量アンバランスの確認
                                    Dim interiaDaisu As Short
                                    interiaDaisu = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].Daisu))
                                    ' A zero-flow match never changes Daisu.
                                    If tmpCalcQ_SA = 0 Then
                                    Else
                                        ' Daisu rises by one unless this Kiki row has intFanID's
                                        ' HontID but a TanNo other than strBzTan. Example: Kiki
                                        ' rows (HontID 5, TanNo 1) and then (5, 2) both match the
                                        ' same Local row. The first fills the descriptors and
                                        ' counts, making Daisu 1. The second finds HontID equal
                                        ' and TanNo different, so Daisu stays 1. A third row (6,
                                        ' 1) would raise it to 2.
                                        If intFanID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID)) And Not strBzTan = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo)) Then
                                        Else
                                            objTargetLocal.Item(interiaID, [flexRoomKIndex].Daisu) = interiaDaisu + 1
                                        End If
                                    End If
                                    ' The tblLocalKanki lookup runs only for Kiki rows with TanNo
                                    ' above zero, and only when the Local row's total was zero
                                    ' before this addition.
                                    If CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo)) > 0 Then
                                        If tmpKikiQ_Effect = 0 Then
                                            Dim intHontID As Short
                                            Dim strBuzai As Short
                                            Dim intTanNo As Short
                                            Dim intCount As Short
                                            intHontID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID))
                                            strBuzai = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.BuzaiID))
                                            intTanNo = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo))

                                            intCount = 0
                                            ' Selects every tblLocalKanki record with this HontID
                                            ' and positive TanNo and ID, using the shared module
                                            ' command gcmd. The ORDER BY has no effect on the
                                            ' count taken below.
                                            gcmd.CommandText = "select * from tblLocalKanki WHERE HontID=" & intHontID & " AND " & _
                                                "TanNo>0 AND ID>0 ORDER BY HontID,RASA,TanNo"
                                            ' gdbRD is a shared module reader. It is closed right
                                            ' after the loop, so the same gcmd can run again for
                                            ' the next match.
                                            gdbRD = gcmd.ExecuteReader

                                            ' Counts records whose BuzaiID differs from this Kiki
                                            ' row's BuzaiID. Example: the Kiki row has BuzaiID 3
                                            ' and the table holds 3, 3 and 7 for that HontID.
                                            ' intCount ends at 1, so the Local row gets 重複.
                                            Do While gdbRD.Read
                                                If strBuzai = CIntSafty(gdbRD.Item("BuzaiID").ToString) Then
                                                Else
                                                    intCount = intCount + 1
                                                End If
                                            Loop
                                            gdbRD.Close()
                                            ' A count of zero leaves the Local row's Bikou as it
                                            ' was, including any 重複 written earlier.
                                            If intCount > 0 Then
                                                objTargetLocal.Item(interiaID, [flexRoomKIndex].Bikou) = "重複"
                                            End If
                                        End If
                                    End If
                                End If

                            End If

                        End If
                    End If
                Next interiaID
            End If



            ' Second slot, keyed by ID2, IDSub2 and HoodID2. It runs the same match, sum,
            ' descriptor, Daisu and lookup steps as the first slot.
            intSub0ID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.ID2))
            interiasubID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.IDSub2))
            itchiID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HoodID2))
            If intSub0ID > 0 Then
                ' The flag is set before the Local scan, so it turns on even when no Local row
                ' matches this slot.
                gintRoomIDMultiSW = 1
                For interiaID = 1 To objTargetLocal.Rows.Count - 1
                    intBikoSW = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].Judge_Sw))
                    If intBikoSW = 9 Then
                    Else
                        If intSub0ID = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].ID)) Then
                            If interiasubID = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].IDSub)) Then
                                If itchiID = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].HoodID)) Then
                                    If CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].RASA_Sw)) = 1 Then
                                        tmpCalcQ_SA = CSngSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.CalcQ_SA))
                                    Else
                                        tmpCalcQ_SA = CSngSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.CalcQ_RA))
                                    End If
                                    ' If the first slot of this same Kiki row already added flow
                                    ' to this Local row, the total is now non-zero. This slot then
                                    ' counts as a later contribution: the row is marked ※ and no
                                    ' lookup runs.
                                    tmpKikiQ_Effect = CSngSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiQ_Effect))
                                    objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiQ_Effect) = tmpKikiQ_Effect + tmpCalcQ_SA
                                    '管理メッセージ書き込み
                                    If tmpKikiQ_Effect = 0 And tmpCalcQ_SA > 0 And Not Trim(objTargetLocal.Item(interiaID, [flexRoomKIndex].Qoa_Siyou)) <> "" Then
                                        objTargetLocal.Item(interiaID, [flexRoomKIndex].Qoa_System) = objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID2)
                                        objTargetLocal.Item(interiaID, [flexRoomKIndex].Qoa_Siyou) = objTargetKiki.Item(intnaibuID, LocalKikiIndex.DID2)
                                        objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiName) = objTargetKiki.Item(intnaibuID, LocalKikiIndex.Name2)

                                        ' The reference pair only changes when this branch runs;
                                        ' otherwise the values from earlier slots or Kiki rows
                                        ' carry over.
                                        intFanID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID))
                                        strBzTan = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo))
                                    Else
                                        objTargetKiki.Item(intnaibuID, LocalKikiIndex.Bikou) = "※"
                                    End If

                                    '風量アンバランスの確認
                                    Dim interiaDaisu As Short
                                    interiaDaisu = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].Daisu))
                                    If tmpCalcQ_SA = 0 Then
                                    Else
                                        ' Because intFanID may come from an earlier slot of this
                                        ' same Kiki row, a second slot of that row always passes
                                        ' this test and counts toward Daisu, provided its flow is
                                        ' non-zero.
                                        If intFanID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID)) And Not strBzTan = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo)) Then
                                        Else
                                            objTargetLocal.Item(interiaID, [flexRoomKIndex].Daisu) = interiaDaisu + 1
                                        End If
                                    End If
                                    If CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo)) > 0 Then
                                        If tmpKikiQ_Effect = 0 Then
                                            Dim intHontID As Short
                                            Dim strBuzai As Short
                                            Dim intTanNo As Short
                                            Dim intCount As Short
                                            intHontID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID))
                                            strBuzai = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.BuzaiID))
                                            intTanNo = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo))

                                            intCount = 0
                                            ' The lookup depends only on this Kiki row's HontID
                                            ' and BuzaiID. So different slots of one Kiki row
                                            ' query the same records and reach the same count.
                                            gcmd.CommandText = "select * from tblLocalKanki WHERE HontID=" & intHontID & " AND " & _
                                                "TanNo>0 AND ID>0 ORDER BY HontID,RASA,TanNo"
                                            gdbRD = gcmd.ExecuteReader

                                            Do While gdbRD.Read
                                                If strBuzai = CIntSafty(gdbRD.Item("BuzaiID").ToString) Then
                                                Else
                                                    intCount = intCount + 1
                                                End If
                                            Loop
                                            gdbRD.Close()
                                            If intCount > 0 Then
                                                objTargetLocal.Item(interiaID, [flexRoomKIndex].Bikou) = "重複"
                                            End If
                                        End If
                                    End If
                                End If

                            End If

                        End If
                    End If
                Next interiaID
            End If


            ' Third slot, keyed by ID3, IDSub3 and HoodID3, with the same steps as the first two.
            intSub0ID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.ID3))
            interiasubID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.IDSub3))
            itchiID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HoodID3))
            If intSub0ID > 0 Then
                ' Same flag as the second slot; once set to 1 it stays 1 for the rest of the call.
                gintRoomIDMultiSW = 1
                For interiaID = 1 To objTargetLocal.Rows.Count - 1
                    intBikoSW = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].Judge_Sw))
                    If intBikoSW = 9 Then
                    Else
                        If intSub0ID = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].ID)) Then
                            If interiasubID = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].IDSub)) Then
                                If itchiID = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].HoodID)) Then
                                    If CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].RASA_Sw)) = 1 Then
                                        tmpCalcQ_SA = CSngSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.CalcQ_SA))
                                    Else
                                        tmpCalcQ_SA = CSngSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.CalcQ_RA))
                                    End If
                                    ' The running total may already include contributions from
                                    ' other Kiki rows and from slots 1 and 2 of this row.
                                    tmpKikiQ_Effect = CSngSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiQ_Effect))
                                    objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiQ_Effect) = tmpKikiQ_Effect + tmpCalcQ_SA
                                    '管理メッセージ書き込み
                                    If tmpKikiQ_Effect = 0 And tmpCalcQ_SA > 0 And Not Trim(objTargetLocal.Item(interiaID, [flexRoomKIndex].Qoa_Siyou)) <> "" Then
                                        objTargetLocal.Item(interiaID, [flexRoomKIndex].Qoa_System) = objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID2)
                                        objTargetLocal.Item(interiaID, [flexRoomKIndex].Qoa_Siyou) = objTargetKiki.Item(intnaibuID, LocalKikiIndex.DID2)
                                        objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiName) = objTargetKiki.Item(intnaibuID, LocalKikiIndex.Name2)

                                        intFanID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID))
                                        strBzTan = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo))
                                    Else
                                        ' A ※ written by this slot cannot be told apart from one
                                        ' written by any other slot of the same Kiki row.
                                        objTargetKiki.Item(intnaibuID, LocalKikiIndex.Bikou) = "※"
                                    End If

                                    '風量アンバランスの確認
                                    Dim interiaDaisu As Short
                                    interiaDaisu = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].Daisu))
                                    If tmpCalcQ_SA = 0 Then
                                    Else
                                        If intFanID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID)) And Not strBzTan = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo)) Then
                                        Else
                                            objTargetLocal.Item(interiaID, [flexRoomKIndex].Daisu) = interiaDaisu + 1
                                        End If
                                    End If
                                    If CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo)) > 0 Then
                                        If tmpKikiQ_Effect = 0 Then
                                            Dim intHontID As Short
                                            Dim strBuzai As Short
                                            Dim intTanNo As Short
                                            Dim intCount As Short
                                            intHontID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID))
                                            strBuzai = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.BuzaiID))
                                            intTanNo = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo))

                                            intCount = 0
                                            ' Same query text as in the other slots; only
                                            ' intHontID and strBuzai vary between matches.
                                            gcmd.CommandText = "select * from tblLocalKanki WHERE HontID=" & intHontID & " AND " & _
                                                "TanNo>0 AND ID>0 ORDER BY HontID,RASA,TanNo"
                                            gdbRD = gcmd.ExecuteReader

                                            Do While gdbRD.Read
                                                If strBuzai = CIntSafty(gdbRD.Item("BuzaiID").ToString) Then
                                                Else
                                                    intCount = intCount + 1
                                                End If
                                            Loop
                                            gdbRD.Close()
                                            If intCount > 0 Then
                                                objTargetLocal.Item(interiaID, [flexRoomKIndex].Bikou) = "重複"
                                            End If
                                        End If
                                    End If
                                End If

                            End If

                        End If
                    End If
                Next interiaID
            End If

            ' Fourth slot, keyed by ID4, IDSub4 and HoodID4, with the same steps as the earlier
            ' slots.
            intSub0ID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.ID4))
            interiasubID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.IDSub4))
            itchiID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HoodID4))
            If intSub0ID > 0 Then
                gintRoomIDMultiSW = 1
                For interiaID = 1 To objTargetLocal.Rows.Count - 1
                    intBikoSW = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].Judge_Sw))
                    If intBikoSW = 9 Then
                    Else
                        If intSub0ID = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].ID)) Then
                            If interiasubID = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].IDSub)) Then
                                If itchiID = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].HoodID)) Then
                                    If CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].RASA_Sw)) = 1 Then
                                        tmpCalcQ_SA = CSngSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.CalcQ_SA))
                                    Else
                                        tmpCalcQ_SA = CSngSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.CalcQ_RA))
                                    End If
                                    tmpKikiQ_Effect = CSngSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiQ_Effect))
                                    ' The flow chosen by RASA_Sw is added here just as in the
                                    ' other slots; SA and RA flows from different Local rows never
                                    ' mix, because each Local row uses one choice.
                                    objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiQ_Effect) = tmpKikiQ_Effect + tmpCalcQ_SA
                                    '管理メッセージ書き込み
                                    If tmpKikiQ_Effect = 0 And tmpCalcQ_SA > 0 And Not Trim(objTargetLocal.Item(interiaID, [flexRoomKIndex].Qoa_Siyou)) <> "" Then
                                        objTargetLocal.Item(interiaID, [flexRoomKIndex].Qoa_System) = objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID2)
                                        objTargetLocal.Item(interiaID, [flexRoomKIndex].Qoa_Siyou) = objTargetKiki.Item(intnaibuID, LocalKikiIndex.DID2)
                                        objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiName) = objTargetKiki.Item(intnaibuID, LocalKikiIndex.Name2)

                                        intFanID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID))
                                        strBzTan = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo))
                                    Else
                                        objTargetKiki.Item(intnaibuID, LocalKikiIndex.Bikou) = "※"
                                    End If

                                    '風量アンバランスの確認
                                    Dim interiaDaisu As Short
                                    interiaDaisu = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].Daisu))
                                    If tmpCalcQ_SA = 0 Then
                                    Else
                                        ' The same Daisu exception as in the earlier slots, still
                                        ' compared against the last pair recorded anywhere in this
                                        ' call.
                                        If intFanID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID)) And Not strBzTan = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo)) Then
                                        Else
                                            objTargetLocal.Item(interiaID, [flexRoomKIndex].Daisu) = interiaDaisu + 1
                                        End If
                                    End If
                                    If CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo)) > 0 Then
                                        If tmpKikiQ_Effect = 0 Then
                                            Dim intHontID As Short
                                            Dim strBuzai As Short
                                            Dim intTanNo As Short
                                            Dim intCount As Short
                                            intHontID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID))
                                            strBuzai = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.BuzaiID))
                                            intTanNo = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo))

                                            intCount = 0
                                            gcmd.CommandText = "select * from tblLocalKanki WHERE HontID=" & intHontID & " AND " & _
                                                "TanNo>0 AND ID>0 ORDER BY HontID,RASA,TanNo"
                                            gdbRD = gcmd.ExecuteReader

                                            Do While gdbRD.Read
                                                If strBuzai = CIntSafty(gdbRD.Item("BuzaiID").ToString) Then
                                                Else
                                                    intCount = intCount + 1
                                                End If
                                            Loop
                                            gdbRD.Close()
                                            If intCount > 0 Then
                                                objTargetLocal.Item(interiaID, [flexRoomKIndex].Bikou) = "重複"
                                            End If
                                        End If
                                    End If
                                End If

                            End If

                        End If
                    End If
                Next interiaID
            End If

            ' Fifth and last slot, keyed by ID5, IDSub5 and HoodID5. After it, control moves to
            ' the next Kiki row.
            intSub0ID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.ID5))
            interiasubID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.IDSub5))
            itchiID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HoodID5))
            If intSub0ID > 0 Then
                gintRoomIDMultiSW = 1
                For interiaID = 1 To objTargetLocal.Rows.Count - 1
                    intBikoSW = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].Judge_Sw))
                    If intBikoSW = 9 Then
                    Else
                        If intSub0ID = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].ID)) Then
                            If interiasubID = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].IDSub)) Then
                                If itchiID = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].HoodID)) Then
                                    If CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].RASA_Sw)) = 1 Then
                                        tmpCalcQ_SA = CSngSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.CalcQ_SA))
                                    Else
                                        tmpCalcQ_SA = CSngSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.CalcQ_RA))
                                    End If
                                    tmpKikiQ_Effect = CSngSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiQ_Effect))
                                    ' After this addition, this Local row's total holds every
                                    ' contribution made so far from all five slots of all Kiki
                                    ' rows processed up to here.
                                    objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiQ_Effect) = tmpKikiQ_Effect + tmpCalcQ_SA
                                    '管理メッセージ書き込み
                                    If tmpKikiQ_Effect = 0 And tmpCalcQ_SA > 0 And Not Trim(objTargetLocal.Item(interiaID, [flexRoomKIndex].Qoa_Siyou)) <> "" Then
                                        objTargetLocal.Item(interiaID, [flexRoomKIndex].Qoa_System) = objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID2)
                                        objTargetLocal.Item(interiaID, [flexRoomKIndex].Qoa_Siyou) = objTargetKiki.Item(intnaibuID, LocalKikiIndex.DID2)
                                        objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiName) = objTargetKiki.Item(intnaibuID, LocalKikiIndex.Name2)

                                        intFanID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID))
                                        strBzTan = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo))
                                    Else
                                        objTargetKiki.Item(intnaibuID, LocalKikiIndex.Bikou) = "※"
                                    End If

                                    '風量アンバランスの確認
                                    Dim interiaDaisu As Short
                                    interiaDaisu = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].Daisu))
                                    If tmpCalcQ_SA = 0 Then
                                    Else
                                        If intFanID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID)) And Not strBzTan = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo)) Then
                                        Else
                                            objTargetLocal.Item(interiaID, [flexRoomKIndex].Daisu) = interiaDaisu + 1
                                        End If
                                    End If
                                    If CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo)) > 0 Then
                                        If tmpKikiQ_Effect = 0 Then
                                            Dim intHontID As Short
                                            Dim strBuzai As Short
                                            Dim intTanNo As Short
                                            Dim intCount As Short
                                            intHontID = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.HontID))
                                            strBuzai = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.BuzaiID))
                                            intTanNo = CIntSafty(objTargetKiki.Item(intnaibuID, LocalKikiIndex.TanNo))

                                            intCount = 0
                                            gcmd.CommandText = "select * from tblLocalKanki WHERE HontID=" & intHontID & " AND " & _
                                                "TanNo>0 AND ID>0 ORDER BY HontID,RASA,TanNo"
                                            gdbRD = gcmd.ExecuteReader

                                            Do While gdbRD.Read
                                                If strBuzai = CIntSafty(gdbRD.Item("BuzaiID").ToString) Then
                                                Else
                                                    intCount = intCount + 1
                                                End If
                                            Loop
                                            ' The reader is closed before the next Kiki row's
                                            ' first-slot query reuses gcmd.
                                            gdbRD.Close()
                                            If intCount > 0 Then
                                                objTargetLocal.Item(interiaID, [flexRoomKIndex].Bikou) = "重複"
                                            End If
                                        End If
                                    End If
                                End If

                            End If

                        End If
                    End If
                Next interiaID
            End If


        Next intnaibuID

        ' Adds four styles to the Local grid on every call. Red and Black colour the judgement
        ' text, Gainsboro shades excluded rows, and DataType1 gives a single cell a String data
        ' type.
        Dim styNed As C1.Win.C1FlexGrid.CellStyle = objTargetLocal.Styles.Add("Red")
        styNed.ForeColor = System.Drawing.Color.Red
        Dim styBlk As C1.Win.C1FlexGrid.CellStyle = objTargetLocal.Styles.Add("Black")
        styBlk.ForeColor = System.Drawing.Color.Black
        Dim styHikkake As C1.Win.C1FlexGrid.CellStyle = objTargetLocal.Styles.Add("Gainsboro")
        styHikkake.BackColor = System.Drawing.Color.Gainsboro
        ' Giving Gainsboro the String type lets the shaded range, which includes KikiQ_Effect,
        ' hold the blank written for excluded rows.
        objTargetLocal.Styles("Gainsboro").DataType = GetType(String)
        Dim styDTY As C1.Win.C1FlexGrid.CellStyle = objTargetLocal.Styles.Add("DataType1")
        objTargetLocal.Styles("DataType1").DataType = GetType(String)
        ' Final pass over every Local row, run after all Kiki contributions have been summed.
        For interiaID = 1 To objTargetLocal.Rows.Count - 1
            intBikoSW = CIntSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].Judge_Sw))
            If intBikoSW = 9 Then
                Dim rngCel As C1.Win.C1FlexGrid.CellRange
                rngCel = objTargetLocal.GetCellRange(interiaID, [flexRoomKIndex].KikiQ_Effect, interiaID, [flexRoomKIndex].KikiQ_Effect)
                ' KikiQ_Effect is given the String-typed DataType1 style before the empty string
                ' is written, so the cell can hold a blank in place of the 0 from the reset loop.
                rngCel.Style = objTargetLocal.Styles("DataType1")
                objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiQ_Effect) = ""
                Dim rngHikkake As C1.Win.C1FlexGrid.CellRange
                ' Shades from KikiQ_Effect through the column after KanriMessage. This range style
                ' replaces DataType1 on the KikiQ_Effect cell; Gainsboro also has the String type,
                ' so the blank still fits.
                rngHikkake = objTargetLocal.GetCellRange(interiaID, [flexRoomKIndex].KikiQ_Effect, interiaID, [flexRoomKIndex].KanriMessage + 1)
                rngHikkake.Style = styHikkake
            Else
                ' tmpCalcQ_SA is reused here for the Local row's NeedQ value, which is compared
                ' with the summed KikiQ_Effect.
                tmpCalcQ_SA = CSngSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].NeedQ))
                tmpKikiQ_Effect = CSngSafty(objTargetLocal.Item(interiaID, [flexRoomKIndex].KikiQ_Effect))
                Dim rngCel As C1.Win.C1FlexGrid.CellRange
                rngCel = objTargetLocal.GetCellRange(interiaID, [flexRoomKIndex].KanriMessage, interiaID, [flexRoomKIndex].KanriMessage)
                ' Equality counts as fit. Example: NeedQ 300 with KikiQ_Effect 300 gives 適合 and
                ' Judge_Sw 0, while NeedQ 300 with 250 gives 不適合 and Judge_Sw 1. An unmatched row
                ' has a total of 0, so it is fit only when NeedQ is 0 or less.
                If tmpCalcQ_SA <= tmpKikiQ_Effect Then
                    objTargetLocal.Item(interiaID, [flexRoomKIndex].KanriMessage) = "適合"
                    ' Judge_Sw is overwritten with 0 or 1, so on the next call only rows that were
                    ' already 9 stay excluded.
                    objTargetLocal.Item(interiaID, [flexRoomKIndex].Judge_Sw) = 0
                    rngCel.Style = styBlk
                Else
                    objTargetLocal.Item(interiaID, [flexRoomKIndex].KanriMessage) = "不適合"
                    objTargetLocal.Item(interiaID, [flexRoomKIndex].Judge_Sw) = 1
                    ' Only the KanriMessage cell gets the red or black style; the rest of the row
                    ' keeps its existing styles.
                    rngCel.Style = styNed
                End If
            End If

        Next interiaID

    End Sub
End Module
