' Builds the duct-calculation grid (flexDuctB) from the system rows in flexSystem2 and the member
' rows in flexBuzai. It reads a project-wide RASA switch from tblBukken, then writes one data row
' per eligible system row, starting at grid row 3 below a three-row header. Each row gets its
' floor, room, sharing group and airflow values, and selected equipment kinds have their airflow
' recomputed through GetNonDuctQ; those recomputed values are written back into flexSystem2. The
' grid is then sorted and its header cells merged before control passes to ProcessPageInCalcDuctC
' with the RASA mode and the last floor code.
Partial Module basSetDuctA

    Function ProcessPageInCalcDuct() As Boolean

        Dim intRasa As Short
        Dim decQ As Decimal
        Dim intCount As Short
        Dim w As Short
        Dim p As Short
        Dim q As Short
        Dim l As Short
        Dim i As Short
        Dim j As Short
        Dim decMaxSQ As Decimal
        Dim intNotchNo As Short
        Dim intAllConA As Short
        Dim intAllElet As Short
        Dim intAllpump As Short
        Dim intAllRepair As Short
        Dim Flr As String
        Dim decDummy As Decimal
        Dim strZone As String
        Dim intAddCount As Short
        Dim strRoomName As String = ""
        Dim intSQ As Short = 0
        Dim intMaxCapa As Short = 0
        Dim strNotch As String = ""
        Dim intMode As Short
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
        Dim decMuriQ As Decimal
        Dim decNuQ As Decimal
        Dim strBuzaiName As String
        Dim intBuzaiRow As Short
        Dim strDummy As String
        Dim intKikiNo As Short
        Dim intFloorNo As Short
        Dim intFirstRow As Short
        Dim intKikiType As Short
        Dim rgMerge As C1.Win.C1FlexGrid.CellRange
        Dim intRoomID As Short
        Dim intVentChk As Short
        Dim decSQ As Decimal
        Dim decAir As Decimal
        Dim decRateQ As Decimal

        ' The result stays False unless execution reaches the final line; errors raised after On
        ' Error GoTo 0 leave the function without reaching it.
        ProcessPageInCalcDuct = False

        Call InitSheetControl()
        intMode = 0
        Call SetFlexDuctA(intMode)

        ' A failed project query is ignored, so intRasa may keep its default of 0; that selects
        ' the non-RASA branch below.
        On Error Resume Next

        gcmd.CommandText = "select * from tblBukken"
        gdbRD = gcmd.ExecuteReader

        If gdbRD.HasRows Then

            Do While gdbRD.Read

                ' Every row of tblBukken is read and the last row's value wins; a null DuctRASA
                ' counts as RASA mode 1.
                If IsDBNull(gdbRD("DuctRASA")) Then
                    intRasa = 1
                Else
                    intRasa = CShort(gdbRD("DuctRASA"))
                End If

            Loop

        End If
        gdbRD.Close()

        On Error GoTo 0

        ' Rows 0 to 2 are the header, so data starts at row 3 and the grid begins with exactly one
        ' data slot.
        l = 3
        frmMain.flexDuctB.Rows.Count = 4

        For i = 1 To frmMain.flexSystem2.Rows.Count - 1

            ' Rows whose column 9 is 1 or 2 are skipped, and so are rows of the local,
            ' air-conditioning, circulation and PAC kinds in column 2; the Or terms on the next
            ' lines repeat the column-9 test.
            If frmMain.flexSystem2(i, 9) = 1 Then Continue For

            If frmMain.flexSystem2(i, 2) = "局所" Or frmMain.flexSystem2(i, 9) = 2 Then Continue For
            If frmMain.flexSystem2(i, 2) = "空調" Or frmMain.flexSystem2(i, 9) = 2 Then Continue For
            If frmMain.flexSystem2(i, 2) = "循環" Or frmMain.flexSystem2(i, 9) = 2 Then Continue For
            If frmMain.flexSystem2(i, 2) = "PAC" Or frmMain.flexSystem2(i, 9) = 2 Then Continue For
            If frmMain.flexSystem2(i, 2) = "*局所" Then Continue For

            ' These defaults apply when no member row matches, giving the sharing label "共用1" with
            ' capacity 51 and SQ 1.
            Flr = ""
            strRoomName = ""
            strNotch = "共用1"
            intMaxCapa = 51
            intSQ = 1

            ' The first flexBuzai row whose column 2 equals this system row's column 8 supplies
            ' floor, room, capacity and SQ.
            For j = 1 To frmMain.flexBuzai.Rows.Count - 1

                If frmMain.flexBuzai(j, 2) = frmMain.flexSystem2(i, 8) Then

                    Flr = frmMain.flexBuzai(j, 12)
                    strRoomName = frmMain.flexBuzai(j, 13)

                    intMaxCapa = frmMain.flexBuzai(j, 25)
                    ' Capacities below 50 become 51, so the label suffix is capacity minus 50. For
                    ' example, 53 gives "共用3", and exactly 50 is kept and gives "共用0".
                    If intMaxCapa < 50 Then
                        intMaxCapa = 51
                    End If
                    intSQ = frmMain.flexBuzai(j, 24)
                    strNotch = "共用" & (intMaxCapa - 50)
                    Exit For

                End If

            Next j
            frmMain.flexDuctB(l, 1) = Flr
            ' When the loop ran past the last row, no member matched, so the defaults are
            ' re-applied and column 11 is left unset.
            If j > frmMain.flexBuzai.Rows.Count - 1 Then
                intMaxCapa = 51
                intSQ = 1
                strNotch = "共用" & (intMaxCapa - 50)
            Else
                frmMain.flexDuctB(l, 11) = frmMain.flexBuzai(j, 14)
            End If
            frmMain.flexDuctB(l, 0) = strNotch
            frmMain.flexDuctB(l, 15) = intSQ
            frmMain.flexDuctB(l, 16) = intMaxCapa
            frmMain.flexDuctB(l, 2) = strRoomName

            strZone = frmMain.flexSystem2(i, 1)
            frmMain.flexDuctB(l, 3) = strZone

            decDummy = 1
            intZone = 0

            ' The correction factor depends on the zone text and the equipment number from column
            ' 7.
            intZone = CIntSafty(frmMain.flexSystem2(i, 7))
            '補正値
            decDummy = GetEffect(strZone, intZone)

            decQ = CDecSafty(frmMain.flexSystem2(i, 15))
            frmMain.flexDuctB(l, 6) = Format(decQ, "0.00")

            decQ = CDecSafty(frmMain.flexSystem2(i, 12))
            frmMain.flexDuctB(l, 4) = Format(decQ, "0.00")

            ' SelectRASA is changed only around the second GetEffect call and restored from k1
            ' afterwards. SelectNoti is not restored.
            k1 = SelectRASA
            k2 = IsGyoumu12(GetKikiFlg_N(strZone))

            ' In RASA mode column 5 is column 12 of flexSystem2 times the correction factor;
            ' otherwise it is column 15 times the factor. For example, 120.00 with a factor of 1.1
            ' gives 132.00.
            If intRasa = 1 Then
                If k2 = 1 Then
                    SelectRASA = 0
                    SelectNoti = frmMain.flexSystem2(i, 14)
                    decDummy = GetEffect(strZone, intZone)
                End If
                decQ = CDecSafty(frmMain.flexSystem2(i, 12))
                decQ = decQ * decDummy
                frmMain.flexDuctB(l, 5) = Format(decQ, "0.00")
                SelectRASA = k1
            Else
                If k2 = 1 Then
                    SelectRASA = 1
                    SelectNoti = frmMain.flexSystem2(i, 17)
                    decDummy = GetEffect(strZone, intZone)
                End If
                decQ = CDecSafty(frmMain.flexSystem2(i, 15))
                decQ = decQ * decDummy
                frmMain.flexDuctB(l, 5) = Format(decQ, "0.00")
                SelectRASA = k1
            End If

            ' intAddCount is a 1-based position into the notch combo, so a stored 0 is treated as
            ' the first entry.
            intCount = frmMain.flexSystem2(i, 19)
            intAddCount = frmMain.flexSystem2(i, 20)
            If intAddCount = 0 Then
                intAddCount = 1
            End If

            If intCount > 0 Then

                intKikiFlg = GetKikiFlg_N(strZone)
                ' For this equipment kind the notch is matched by a four-digit key built from
                ' columns 17 and 14. For example, 3 and 12 give "0312".
                If IsGyoumu10(intKikiFlg) = 1 Then
                    intNotchNo = 0
                    SetNotchOnOff(strZone, intNotchNo, frmMain.lstNotchOnOff)
                    SetNotch10(frmMain.cboNotch, frmMain.cboNotchKAll, frmMain.lstNotch10, frmMain.lstNotchOnOff, intKikiFlg, intNotchNo)

                    l1 = 0
                    l2 = 0
                    CfmFlr = ""
                    l2 = CIntSafty(frmMain.flexSystem2(i, 17))
                    l1 = CIntSafty(frmMain.flexSystem2(i, 14))
                    CfmFlr = Format(l2, "00") & Format(l1, "00")

                    For p = 0 To frmMain.lstNotch10.Items.Count - 1

                        ' This relies on lstNotch10 and cboNotch holding entries at the same
                        ' indexes. If no key matches, column 7 keeps whatever it had.
                        If frmMain.lstNotch10.Items(p) = CfmFlr Then
                            frmMain.cboNotch.SelectedIndex = p
                            frmMain.flexDuctB(l, 7) = frmMain.cboNotch.Items(p)
                            Exit For
                        End If

                    Next

                Else

                    ' The combo is refilled for each row from intCount, and column 7 takes the
                    ' entry at intAddCount - 1. A blank entry is shown as "強弱なし".
                    frmMain.cboNotch.Items.Clear()

                    SetNotch(intCount, frmMain.cboNotch)

                    If frmMain.cboNotch.Items.Count = 0 Then
                    Else

                        If frmMain.cboNotch.Items(intAddCount - 1) = "" Then
                            frmMain.flexDuctB(l, 7) = "強弱なし"
                        Else
                            frmMain.flexDuctB(l, 7) = frmMain.cboNotch.Items(intAddCount - 1)
                        End If

                    End If

                End If

            End If

            ' Only equipment codes 1, 24, 23, 4, 12 and 120 in column 10 take part in the airflow
            ' recomputation below.
            If frmMain.flexSystem2(i, 10) = 1 _
                    Or frmMain.flexSystem2(i, 10) = 24 _
                    Or frmMain.flexSystem2(i, 10) = 23 _
                    Or frmMain.flexSystem2(i, 10) = 4 _
                    Or frmMain.flexSystem2(i, 10) = 12 _
                    Or frmMain.flexSystem2(i, 10) = 120 Then

                ' When column 30 is 10 or 11 nothing is recomputed. Only code 4 is highlighted in
                ' gold, on column 6 if that value is non-zero and otherwise on column 4.
                If frmMain.flexSystem2(i, 30) = 10 _
                        Or frmMain.flexSystem2(i, 30) = 11 Then
                    If CIntSafty(frmMain.flexSystem2(i, 10)) = 4 Then
                        col = frmMain.flexDuctB.Styles.Add("Gold")
                        col.BackColor = System.Drawing.Color.Gold
                        If CDecSafty(frmMain.flexDuctB(l, 6)) <> 0 Then
                            rg = frmMain.flexDuctB.GetCellRange(l, 6, l, 6)
                        Else
                            rg = frmMain.flexDuctB.GetCellRange(l, 4, l, 4)
                        End If
                        rg.Style = col
                    End If
                Else

                    decNonQ = 0
                    decMuriQ = 0
                    decNuQ = 0
                    strDummy = ""

                    intKikiNo = frmMain.flexSystem2(i, 7)
                    intFloorNo = frmMain.flexSystem2(i, 8)

                    ' j holds the first flexBuzai row for this equipment number. That row is
                    ' excluded as the member row further down, even if it has the E/F mark.
                    j = frmMain.flexBuzai.FindRow(CStr(intKikiNo), 1, 1, False, True, False)
                    intBuzaiRow = frmMain.flexBuzai.FindRow(CStr(intKikiNo), j + 1, 1, False, True, False)
                    intFirstRow = 0
                    intBuzaiRow = -1
                    intFirstRow = frmMain.flexBuzai.FindRow(CStr(intKikiNo), 1, 1, False, True, False)
                    If intFirstRow <> -1 Then
                        ' The scan looks for the first row for this equipment number whose column
                        ' 4 is "E" or "F".
                        For p = intFirstRow To frmMain.flexBuzai.Rows.Count - 1
                            If frmMain.flexBuzai(p, 1) = intKikiNo Then
                                If frmMain.flexBuzai(p, 4) = "E" Or frmMain.flexBuzai(p, 4) = "F" Then
                                    If intBuzaiRow = -1 Then
                                        intBuzaiRow = p
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    End If
                    ' If no E/F row exists for the equipment, the fallback searches column 2 for
                    ' floor number + 1, skipping row j, and keeps the hit only if it is also E or
                    ' F.
                    If intBuzaiRow = -1 Then
                        intBuzaiRow = frmMain.flexBuzai.FindRow(CStr(intFloorNo + 1), 1, 2, False, True, False)
                        If intBuzaiRow = j Then
                            intBuzaiRow = frmMain.flexBuzai.FindRow(CStr(intFloorNo + 1), j + 1, 2, False, True, False)
                        End If
                        If intBuzaiRow > 0 Then
                            If frmMain.flexBuzai(intBuzaiRow, 4) = "E" Or frmMain.flexBuzai(intBuzaiRow, 4) = "F" Then
                            Else
                                intBuzaiRow = -1
                            End If
                        End If
                    End If
                    ' A missing row, or one equal to j, yields an empty member name for
                    ' GetNonDuctQ.
                    If intBuzaiRow = -1 Or intBuzaiRow = j Then
                        intBuzaiRow = -1
                        strBuzaiName = ""
                    Else
                        strBuzaiName = frmMain.flexBuzai(intBuzaiRow, 3)
                    End If

                    gintHinbanSw = 0
                    If frmMain.flexSystem2(i, 2) = "局所" Then gintHinbanSw = 1
                    If frmMain.flexSystem2(i, 2) = "*局所" Then gintHinbanSw = 1
                    If frmMain.flexSystem2(i, 2) = "空調" Then gintHinbanSw = 1
                    If frmMain.flexSystem2(i, 2) = "循環" Then gintHinbanSw = 1
                    If frmMain.flexSystem2(i, 2) = "PAC" Then gintHinbanSw = 1

                    ' The three airflow values and strDummy are reset just before this call, so
                    ' what is written next comes only from this call and, for code 24, from
                    ' getQhiDuctQ.
                    Call GetNonDuctQ(strZone, strBuzaiName, decMuriQ, decNonQ, decNuQ, intAddCount, intCount, strDummy)

                    ' Code 24 rows take their values from getQhiDuctQ, which is given the
                    ' equipment and floor numbers, after GetNonDuctQ.
                    If frmMain.flexSystem2(i, 10) = 24 Then
                        intFloorNo = CIntSafty(frmMain.flexSystem2(i, 8))
                        Call getQhiDuctQ(intKikiNo, intFloorNo, decNonQ, decMuriQ, decNuQ)
                    End If

                    frmMain.flexDuctB(l, 6) = Format(decNuQ, "0.00")
                    frmMain.flexDuctB(l, 4) = Format(decNonQ, "0.00")

                    ' Code 4 is the only code that reaches the Else branch. There column 5 is the
                    ' base value times the correction factor, following the same RASA choice as
                    ' above.
                    If frmMain.flexSystem2(i, 10) = 1 _
                            Or frmMain.flexSystem2(i, 10) = 24 _
                            Or frmMain.flexSystem2(i, 10) = 23 _
                            Or frmMain.flexSystem2(i, 10) = 12 _
                            Or frmMain.flexSystem2(i, 10) = 120 Then
                        frmMain.flexDuctB(l, 5) = Format(decMuriQ, "0.00")
                    Else
                        If intRasa = 1 Then
                            decQ = decNonQ * decDummy
                            frmMain.flexDuctB(l, 5) = Format(decQ, "0.00")
                        Else
                            decQ = CDecSafty(frmMain.flexSystem2(i, 15))
                            decQ = decNuQ * decDummy
                            frmMain.flexDuctB(l, 5) = Format(decQ, "0.00")
                        End If
                    End If

                    ' A non-empty text from GetNonDuctQ replaces the notch text chosen earlier.
                    If strDummy <> "" Then
                        frmMain.flexDuctB(l, 7) = strDummy
                    End If

                    ' These values are written back so that later steps reading columns 12 and 15
                    ' of flexSystem2 see the recomputed airflow.
                    frmMain.flexSystem2(i, 12) = decNonQ
                    frmMain.flexSystem2(i, 15) = decNuQ

                End If
            End If

            ' Floor labels map to sort codes that place sub-floors after their floor. For example,
            ' "2F-1" gives 21, between "２Ｆ" (20) and "2F-2" (22). An unlisted label keeps w from
            ' the previous row, or 0 on the first row.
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

            ' Column 14 records the source row in flexSystem2, so a sorted row can still be traced
            ' back.
            frmMain.flexDuctB(l, 13) = w
            frmMain.flexDuctB(l, 14) = i
            l = l + 1
            ' The grid always keeps one spare row beyond the last written one.
            If frmMain.flexDuctB.Rows.Count <= l Then
                frmMain.flexDuctB.Rows.Count = l + 1
            End If

        Next

        ' The trailing spare row is removed here. With no data rows, only the three header rows
        ' remain.
        If frmMain.flexDuctB.Rows.Count > 3 Then
            frmMain.flexDuctB.Rows.Count -= 1
        End If

        gintSecondCalc = 0
        ' The ascending flags on columns 15 (SQ) and 13 (floor code) drive the row order through
        ' UseColSort.
        frmMain.flexDuctB.Cols(15).Sort = C1.Win.C1FlexGrid.SortFlags.Ascending
        frmMain.flexDuctB.Cols(13).Sort = C1.Win.C1FlexGrid.SortFlags.Ascending
        frmMain.flexDuctB.Sort(C1.Win.C1FlexGrid.SortFlags.UseColSort, 15, 13)

        ' Merges are cleared first so that repeated calls do not stack duplicate header merges.
        frmMain.flexDuctB.MergedRanges.Clear()
        With frmMain.flexDuctB
            rgMerge = .GetCellRange(0, 1, 2, 1)
            .MergedRanges.Add(rgMerge)
            rgMerge = .GetCellRange(0, 3, 1, 3)
            .MergedRanges.Add(rgMerge)
            rgMerge = .GetCellRange(0, 7, 2, 7)
            .MergedRanges.Add(rgMerge)
        End With

        intAllConA = 0
        intAllRepair = 0
        intAllElet = 0
        intAllpump = 0

        For i = 1 To frmMain.flexSystem2.Rows.Count - 1

            If frmMain.flexSystem2(i, 9) = 1 Then Continue For

            ' Select Case stops at the first match, so code 56 is counted only under the first
            ' list.
            Select Case frmMain.flexSystem2(i, 10)
                Case 52, 56, 57, 58
                    intAllElet = intAllElet + 1
                Case 53, 54, 55, 56, 60, 59, 61
                    intAllpump = intAllpump + 1
                Case 3
                    intAllRepair = intAllRepair + 1
                Case 9
                    intAllConA = intAllConA + 1
                Case Else
            End Select

        Next

        Call addDuctKisyu()

        ' w passed here is the floor code of the last row processed in the loop, not the code of
        ' any particular sorted row.
        Call ProcessPageInCalcDuctC(intRasa, w)

        ' The tallies are reset and recounted after ProcessPageInCalcDuctC, using the same rules
        ' as before.
        intAllConA = 0
        intAllRepair = 0
        intAllElet = 0
        intAllpump = 0

        For i = 1 To frmMain.flexSystem2.Rows.Count - 1

            If frmMain.flexSystem2(i, 9) = 1 Then Continue For

            Select Case frmMain.flexSystem2(i, 10)
                Case 52, 56, 57, 58
                    intAllElet = intAllElet + 1
                Case 53, 54, 55, 56, 60, 59, 61
                    intAllpump = intAllpump + 1
                Case 3
                    intAllRepair = intAllRepair + 1
                Case 9
                    intAllConA = intAllConA + 1
                Case Else
            End Select

        Next

        ' The Hz_chg flag on L_W is cleared once the calculation page has been rebuilt.
        L_W.Hz_chg = 0

        ProcessPageInCalcDuct = True

    End Function

End Module
