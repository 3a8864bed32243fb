' Works out one ventilation-type number for the whole plan and stores it in mintKankiSyu_No. It
' walks each row of flexRoomK, looks for rows in flexLocalKiki whose ID, IDSub and HoodID match
' through any of five slot column sets, and raises four flags from each matched fan. The flags
' come from three sources: the supply and return air volumes on the fan's HontID row, IsSizen_All,
' and the first MstHinS17 master row for the fan's KikiFlg_N. The flags are never reset, so they
' end up as an OR over every match in the plan. Only after both loops finish are they mapped to 1,
' 2, 3, 12, 13 or 0.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basExcel

    ''' <summary>
    ''' Reads frmMain.flexRoomK and frmMain.flexLocalKiki and runs queries through the shared
    ''' gcmdMst/gdbRDMst pair, so both grids must be filled and the master command must be ready
    ''' before the call. The only output is the module field mintKankiSyu_No, which every call
    ''' overwrites.
    ''' </summary>
    Private Sub GetKankiSyubetu_S1()
        Dim intKankiSyu_No As Short

        Dim intLoopCnt As Short = 0
        Dim intKankiSyu_No_max As Short
        Dim strHinban As String
        Dim intKikiID As Short
        Dim intKikiIDSub As Short
        Dim intHoodID As Short
        Dim intKikiFlg_N As Integer
        Dim intFanRow As Short
        Dim intFanID As Short
        Dim intFanIDSub As Short
        Dim intFanRow_B As Short
        Dim intFanID_B As Short
        ' These four Short values are used as 0/1 flags and are only ever set to 1. Because they
        ' start at 0 here and are never cleared inside the loops, a single matching fan anywhere
        ' in the plan is enough to leave a flag set for the final mapping.
        Dim blnQ9 As Short = 0
        Dim blnQ1 As Short = 0
        Dim blnQ0 As Short = 0
        Dim blnQ90 As Short = 0
        ' These hold the supply (sngQ) and return (sngZ) volumes of the fan row that matched most
        ' recently. They are reassigned on every match before they are read, so a value never
        ' carries over into the next decision.
        Dim sngQ As Decimal
        Dim sngZ As Decimal

        sngZ = 0
        sngQ = 0

        ' The loop starts at row 1, so row 0 is never read. If the grid has only one row, the loop
        ' body never runs, all flags stay 0 and the result is 0.
        intKankiSyu_No_max = frmMain.flexRoomK.Rows.Count - 1
        For intLoopCnt = 1 To intKankiSyu_No_max

            ' Rows with a HoodIDSub greater than 0 add nothing to the flags, and the GoTo jumps
            ' straight to the outer Next.
            If CIntSafty(frmMain.flexRoomK.Item(intLoopCnt, flexRoomKIndex.HoodIDSub)) > 0 Then
                'フードセットの時
                GoTo NEXT_intLoopCnt
            End If
            ' The room row's product code in column 53 is only used as a filter here: blank or
            ' whitespace-only rows are skipped. The variable is overwritten later with the fan
            ' row's code from flexLocalKiki column 3.
            strHinban = Trim(frmMain.flexRoomK.Item(intLoopCnt, 53))
            If strHinban = "" Then
                GoTo NEXT_intLoopCnt
            End If

            ' These are cleared for each room row. The current row's matches therefore compute
            ' their own KikiFlg_N and never reuse the previous room row's value.
            intKikiFlg_N = 0
            intFanID = 0
            intFanRow = 0

            ' These three values form the key that every slot of every fan row is compared
            ' against. A room row matches a slot only when all three are equal after CIntSafty
            ' conversion.
            intKikiID = CIntSafty(frmMain.flexRoomK.Item(intLoopCnt, flexRoomKIndex.ID))
            intKikiIDSub = CIntSafty(frmMain.flexRoomK.Item(intLoopCnt, flexRoomKIndex.IDSub))
            intHoodID = CIntSafty(frmMain.flexRoomK.Item(intLoopCnt, flexRoomKIndex.HoodID))

            ' Reset once per fan row, so slots 2 to 5 are tested for every fan row and one room
            ' row can match several fan rows through any slot.
            intFanID_B = 0
            intFanRow_B = 0
            ' Every fan row is scanned with no early exit. One room row can therefore match
            ' several fan rows, and each match can raise flags.
            For intFanRow = 1 To frmMain.flexLocalKiki.Rows.Count - 1
                ' Clearing this per fan row means slot 1 is always tested first. Slots 2 to 5 are
                ' each tested only while no earlier slot of the same fan row has matched, so each
                ' fan row contributes at most once per room row.
                intFanID_B = 0

                ' Slot 1 is the ID, IDSub and HoodID columns. The later blocks repeat the same
                ' steps against ID2 to ID5 and their matching IDSub and HoodID columns; they
                ' differ only in the value stored in intFanID_B.
                If intKikiID = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.ID)) Then
                    If intKikiIDSub = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.IDSub)) Then
                        If intHoodID = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.HoodID)) Then

                            ' The product code of the matched fan row decides KikiFlg_N, and that
                            ' value is used both for the IsSizen_All test and as the master table
                            ' key.
                            strHinban = frmMain.flexLocalKiki.Item(intFanRow, 3)
                            intKikiFlg_N = GetKikiFlg_N(strHinban)

                            ' Any non-zero value here blocks the remaining slot checks for this
                            ' fan row. The digit 1 to 5 records which slot matched.
                            intFanID_B = 1
                            intFanIDSub = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.HontID))
                            intFanRow_B = 0
                            ' This searches column 14 from row 1 for a full, case-insensitive
                            ' match of the HontID value, without wrapping. The air volumes are
                            ' then read from the row it finds, which can differ from the matched
                            ' slot row. FindRow returns -1 when nothing is found.
                            intFanRow_B = frmMain.flexLocalKiki.FindRow(intFanIDSub, 1, 14, False, True, False)
                            If intFanRow_B <> -1 Then
                                ' CalcQ_SA goes into sngQ and CalcQ_RA into sngZ. Only values
                                ' greater than 0 raise a flag below, so a zero or negative volume
                                ' counts as absent.
                                sngQ = CDecSafty(frmMain.flexLocalKiki.Item(intFanRow_B, LocalKikiIndex.CalcQ_SA))
                                sngZ = CDecSafty(frmMain.flexLocalKiki.Item(intFanRow_B, LocalKikiIndex.CalcQ_RA))
                            Else
                                ' When no row has the HontID in column 14, both volumes are
                                ' treated as 0. A fan that IsSizen_All does not mark then raises
                                ' no flag from the grid, and only the master row can still set
                                ' flags for it.
                                sngZ = 0
                                sngQ = 0
                            End If

                            Debug.Print("Hinban=" & strHinban & " Q1=" & sngQ & " Q0=" & sngZ)

                            ' When IsSizen_All returns 1, only Q9 is raised and the volumes are
                            ' ignored. Otherwise Q1 and Q0 follow the volumes on their own; for
                            ' example, SA 120 and RA 0 raise Q1 but leave Q0 unchanged.
                            If IsSizen_All(intKikiFlg_N) = 1 Then
                                blnQ9 = 1
                            Else
                                If sngQ > 0 Then
                                    blnQ1 = 1
                                End If
                                If sngZ > 0 Then
                                    blnQ0 = 1
                                End If
                            End If

                            ' KikiFlg_N is an Integer concatenated into the SQL text, so the WHERE
                            ' clause compares against a plain number.
                            gcmdMst.CommandText = "select * from MstHinS17 WHERE KikiFlg_N=" & intKikiFlg_N & " ORDER BY KikiFlg_N"

                            gdbRDMst = gcmdMst.ExecuteReader
                            ' An empty result adds no flags. The Else branch runs only when at
                            ' least one row came back.
                            If Not gdbRDMst.HasRows Then
                            Else
                                ' Each master column that converts to 1 raises the flag of the
                                ' same name. A 0 or any other value leaves the flag as it was, so
                                ' the master table can add flags but never remove the ones the
                                ' volumes set.
                                Do While gdbRDMst.Read()
                                    If CIntSafty(gdbRDMst("Q9").ToString) = 1 Then
                                        blnQ9 = 1
                                    End If
                                    If CIntSafty(gdbRDMst("Q1").ToString) = 1 Then
                                        blnQ1 = 1
                                    End If
                                    If CIntSafty(gdbRDMst("Q0").ToString) = 1 Then
                                        blnQ0 = 1
                                    End If
                                    If CIntSafty(gdbRDMst("Q90").ToString) = 1 Then
                                        blnQ90 = 1
                                    End If
                                    ' Only the first returned row is used, even when the table
                                    ' holds several rows for this KikiFlg_N.
                                    Exit Do
                                Loop
                            End If
                            ' The reader is closed after every match, which leaves gcmdMst free
                            ' for the next match's ExecuteReader within the same loop.
                            gdbRDMst.Close()
                        End If
                    End If
                End If

                ' Slot 2 is tried only when slot 1 of this fan row did not match, and it applies
                ' the same steps to the ID2, IDSub2 and HoodID2 columns.
                If intFanID_B = 0 Then
                    If intKikiID = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.ID2)) Then
                        If intKikiIDSub = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.IDSub2)) Then
                            If intHoodID = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.HoodID2)) Then
                                strHinban = frmMain.flexLocalKiki.Item(intFanRow, 3)
                                intKikiFlg_N = GetKikiFlg_N(strHinban)

                                ' The steps match slot 1 except that no Debug.Print line is
                                ' written for matches found through slots 2 to 5.
                                intFanID_B = 2
                                intFanIDSub = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.HontID))
                                intFanRow_B = 0
                                intFanRow_B = frmMain.flexLocalKiki.FindRow(intFanIDSub, 1, 14, False, True, False)
                                If intFanRow_B <> -1 Then
                                    sngQ = CDecSafty(frmMain.flexLocalKiki.Item(intFanRow_B, LocalKikiIndex.CalcQ_SA))
                                    sngZ = CDecSafty(frmMain.flexLocalKiki.Item(intFanRow_B, LocalKikiIndex.CalcQ_RA))
                                Else
                                    sngZ = 0
                                    sngQ = 0
                                End If

                                If IsSizen_All(intKikiFlg_N) = 1 Then
                                    blnQ9 = 1
                                Else
                                    If sngQ > 0 Then
                                        blnQ1 = 1
                                    End If
                                    If sngZ > 0 Then
                                        blnQ0 = 1
                                    End If
                                End If

                                gcmdMst.CommandText = "select * from MstHinS17 WHERE KikiFlg_N=" & intKikiFlg_N & " ORDER BY KikiFlg_N"

                                gdbRDMst = gcmdMst.ExecuteReader
                                If Not gdbRDMst.HasRows Then
                                Else
                                    Do While gdbRDMst.Read()
                                        If CIntSafty(gdbRDMst("Q9").ToString) = 1 Then
                                            blnQ9 = 1
                                        End If
                                        If CIntSafty(gdbRDMst("Q1").ToString) = 1 Then
                                            blnQ1 = 1
                                        End If
                                        If CIntSafty(gdbRDMst("Q0").ToString) = 1 Then
                                            blnQ0 = 1
                                        End If
                                        If CIntSafty(gdbRDMst("Q90").ToString) = 1 Then
                                            blnQ90 = 1
                                        End If
                                        Exit Do
                                    Loop
                                End If
                                gdbRDMst.Close()
                            End If
                        End If
                    End If
                End If

                ' Slot 3 is tried only when neither slot 1 nor slot 2 matched this fan row.
                If intFanID_B = 0 Then
                    If intKikiID = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.ID3)) Then
                        If intKikiIDSub = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.IDSub3)) Then
                            If intHoodID = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.HoodID3)) Then
                                strHinban = frmMain.flexLocalKiki.Item(intFanRow, 3)
                                intKikiFlg_N = GetKikiFlg_N(strHinban)

                                intFanID_B = 3
                                intFanIDSub = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.HontID))
                                intFanRow_B = 0
                                intFanRow_B = frmMain.flexLocalKiki.FindRow(intFanIDSub, 1, 14, False, True, False)
                                If intFanRow_B <> -1 Then
                                    sngQ = CDecSafty(frmMain.flexLocalKiki.Item(intFanRow_B, LocalKikiIndex.CalcQ_SA))
                                    sngZ = CDecSafty(frmMain.flexLocalKiki.Item(intFanRow_B, LocalKikiIndex.CalcQ_RA))
                                Else
                                    sngZ = 0
                                    sngQ = 0
                                End If
                                If IsSizen_All(intKikiFlg_N) = 1 Then
                                    blnQ9 = 1
                                Else
                                    If sngQ > 0 Then
                                        blnQ1 = 1
                                    End If
                                    If sngZ > 0 Then
                                        blnQ0 = 1
                                    End If
                                End If


                                gcmdMst.CommandText = "select * from MstHinS17 WHERE KikiFlg_N=" & intKikiFlg_N & " ORDER BY KikiFlg_N"

                                gdbRDMst = gcmdMst.ExecuteReader
                                If Not gdbRDMst.HasRows Then
                                Else
                                    Do While gdbRDMst.Read()
                                        If CIntSafty(gdbRDMst("Q9").ToString) = 1 Then
                                            blnQ9 = 1
                                        End If
                                        If CIntSafty(gdbRDMst("Q1").ToString) = 1 Then
                                            blnQ1 = 1
                                        End If
                                        If CIntSafty(gdbRDMst("Q0").ToString) = 1 Then
                                            blnQ0 = 1
                                        End If
                                        If CIntSafty(gdbRDMst("Q90").ToString) = 1 Then
                                            blnQ90 = 1
                                        End If
                                        Exit Do
                                    Loop
                                End If
                                gdbRDMst.Close()
                            End If
                        End If
                    End If
                End If
                ' Slot 4 is reached only when slots 1 to 3 failed for this fan row.
                If intFanID_B = 0 Then
                    If intKikiID = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.ID4)) Then
                        If intKikiIDSub = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.IDSub4)) Then
                            If intHoodID = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.HoodID4)) Then
                                strHinban = frmMain.flexLocalKiki.Item(intFanRow, 3)
                                intKikiFlg_N = GetKikiFlg_N(strHinban)

                                intFanID_B = 4
                                intFanIDSub = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.HontID))
                                intFanRow_B = 0
                                intFanRow_B = frmMain.flexLocalKiki.FindRow(intFanIDSub, 1, 14, False, True, False)
                                If intFanRow_B <> -1 Then
                                    sngQ = CDecSafty(frmMain.flexLocalKiki.Item(intFanRow_B, LocalKikiIndex.CalcQ_SA))
                                    sngZ = CDecSafty(frmMain.flexLocalKiki.Item(intFanRow_B, LocalKikiIndex.CalcQ_RA))
                                Else
                                    sngZ = 0
                                    sngQ = 0
                                End If

                                If IsSizen_All(intKikiFlg_N) = 1 Then
                                    blnQ9 = 1
                                Else
                                    If sngQ > 0 Then
                                        blnQ1 = 1
                                    End If
                                    If sngZ > 0 Then
                                        blnQ0 = 1
                                    End If
                                End If

                                gcmdMst.CommandText = "select * from MstHinS17 WHERE KikiFlg_N=" & intKikiFlg_N & " ORDER BY KikiFlg_N"

                                gdbRDMst = gcmdMst.ExecuteReader
                                If Not gdbRDMst.HasRows Then
                                Else
                                    Do While gdbRDMst.Read()
                                        If CIntSafty(gdbRDMst("Q9").ToString) = 1 Then
                                            blnQ9 = 1
                                        End If
                                        If CIntSafty(gdbRDMst("Q1").ToString) = 1 Then
                                            blnQ1 = 1
                                        End If
                                        If CIntSafty(gdbRDMst("Q0").ToString) = 1 Then
                                            blnQ0 = 1
                                        End If
                                        If CIntSafty(gdbRDMst("Q90").ToString) = 1 Then
                                            blnQ90 = 1
                                        End If
                                        Exit Do
                                    Loop
                                End If
                                gdbRDMst.Close()
                            End If
                        End If
                    End If
                End If
                ' Slot 5 is the last chance for this fan row. If it also fails, intFanID_B stays 0
                ' and the fan row adds nothing.
                If intFanID_B = 0 Then
                    If intKikiID = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.ID5)) Then
                        If intKikiIDSub = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.IDSub5)) Then
                            If intHoodID = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.HoodID5)) Then
                                strHinban = frmMain.flexLocalKiki.Item(intFanRow, 3)
                                intKikiFlg_N = GetKikiFlg_N(strHinban)

                                intFanID_B = 5
                                intFanIDSub = CIntSafty(frmMain.flexLocalKiki.Item(intFanRow, LocalKikiIndex.HontID))
                                intFanRow_B = 0
                                intFanRow_B = frmMain.flexLocalKiki.FindRow(intFanIDSub, 1, 14, False, True, False)
                                If intFanRow_B <> -1 Then
                                    sngQ = CDecSafty(frmMain.flexLocalKiki.Item(intFanRow_B, LocalKikiIndex.CalcQ_SA))
                                    sngZ = CDecSafty(frmMain.flexLocalKiki.Item(intFanRow_B, LocalKikiIndex.CalcQ_RA))
                                Else
                                    sngZ = 0
                                    sngQ = 0
                                End If

                                If IsSizen_All(intKikiFlg_N) = 1 Then
                                    blnQ9 = 1
                                Else
                                    If sngQ > 0 Then
                                        blnQ1 = 1
                                    End If
                                    If sngZ > 0 Then
                                        blnQ0 = 1
                                    End If
                                End If

                                gcmdMst.CommandText = "select * from MstHinS17 WHERE KikiFlg_N=" & intKikiFlg_N & " ORDER BY KikiFlg_N"

                                gdbRDMst = gcmdMst.ExecuteReader
                                If Not gdbRDMst.HasRows Then
                                Else
                                    Do While gdbRDMst.Read()
                                        If CIntSafty(gdbRDMst("Q9").ToString) = 1 Then
                                            blnQ9 = 1
                                        End If
                                        If CIntSafty(gdbRDMst("Q1").ToString) = 1 Then
                                            blnQ1 = 1
                                        End If
                                        If CIntSafty(gdbRDMst("Q0").ToString) = 1 Then
                                            blnQ0 = 1
                                        End If
                                        If CIntSafty(gdbRDMst("Q90").ToString) = 1 Then
                                            blnQ90 = 1
                                        End If
                                        Exit Do
                                    Loop
                                End If
                                gdbRDMst.Close()
                            End If
                        End If
                    End If
                End If

            Next


' Skipped room rows jump here, so the Next that follows moves on to the next flexRoomK row.
NEXT_intLoopCnt:
        Next

        ' The default of 0 remains for any flag combination that none of the five tests below
        ' accepts, such as all flags 0, or Q9 and Q1 set with Q0 clear.
        intKankiSyu_No = 0

        '無圧・無排は区分表外とするので、
        If (blnQ9 = 0) And (blnQ1 = 1) And (blnQ0 = 1) And (blnQ90 = 0) Then
            ' Supply and return both present, no natural-only fan, no Q90: for example, one fan
            ' with SA 120 and a second with RA 80, both with master Q90 at 0, give type 1.
            intKankiSyu_No = 1  'S1
        End If

        ' Supply without return gives 2 whatever Q90 is. This test requires Q0 = 0 while the tests
        ' for 1, 12 and 13 require Q0 = 1, so they cannot both pass.
        If (blnQ9 = 0) And (blnQ1 = 1) And (blnQ0 = 0) And ((blnQ90 = 0) Or (blnQ90 = 1)) Then
            intKankiSyu_No = 2  'S2
        End If

        ' Return without supply gives 3 whether or not Q9 is set. Q1 = 0 keeps this test apart
        ' from every other test, so the order of the five tests does not change the result.
        If ((blnQ9 = 0) Or (blnQ9 = 1)) And (blnQ1 = 0) And (blnQ0 = 1) And (blnQ90 = 0) Then
            intKankiSyu_No = 3  'S3
        End If

        ' This is the same combination as type 1 except that Q90 is set.
        If (blnQ9 = 0) And (blnQ1 = 1) And (blnQ0 = 1) And (blnQ90 = 1) Then
            intKankiSyu_No = 12 'S12
        End If

        ' This is the same combination as type 1 except that Q9 is set, meaning at least one
        ' matched fan was marked by IsSizen_All or by the master Q9 column.
        If (blnQ9 = 1) And (blnQ1 = 1) And (blnQ0 = 1) And (blnQ90 = 0) Then
            intKankiSyu_No = 13 'S13
        End If

        ' The result is stored only here, at the end, so code that reads mintKankiSyu_No sees the
        ' value from the latest complete pass.
        mintKankiSyu_No = intKankiSyu_No


    End Sub

End Module
