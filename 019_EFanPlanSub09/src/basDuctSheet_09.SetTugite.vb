' Turns the duct rows of the estimate grid on frmDuctMitu into priced joint rows. Duct quantities
' are added into eight shared counter arrays, one per diameter with one slot per duct type. Those
' counts are then turned into joint counts, and fixed tables take over for N, S and N2. A flag
' column read from tblHinGroupName_ACHRate and the form's flange and material options narrow each
' tbl_Tugite lookup to one part number, which is found or appended as a grid row after intLEnd.
' Amounts are computed last, once every quantity is written, and intLEnd and the connection of
' gcmdMst must be set before the call.
Partial Module basDuctSheet_09

    ''' <summary>
    ''' Builds the joint rows of the duct list from the duct rows 1 to intLEnd. intMode 0 counts
    ''' quantities from the mcintList_Dai column, any other value from mcintList_Dai3. Joint rows go
    ''' after intLEnd and are rebuilt from scratch on every call.
    ''' </summary>
    Public Sub SetTugite_09(ByVal intMode As Short)
        ' Index into the counter arrays, reused by the clearing, subtraction and totals loops.
        ' Slots 0 to 5 are duct types and slot 6 is the total.
        Dim intT As Short = 0

        ' Grid row index for the counting loop at the start and the amount loop at the end.
        Dim i As Short
        ' Quantity of the current duct row, read from whichever column intMode selects.
        Dim intKazu As Short = 0
        ' Diameter of the joint being looked up. It goes into the duct filter of both queries and
        ' into column 5 of the joint row.
        Dim intDuct As Short
        ' Holds the grid row that receives the current joint: either the row FindRow matched or
        ' the row just appended.
        Dim intTugiteType As Short
        ' Holds the other flange type, tried when the chosen one has no matching joint.
        Dim intTugiteFYVB As Short
        ' FindRow result for the current part number, -1 when column 1 has no matching cell.
        Dim intTugiteRow As Short
        ' Flange value compared with the FYVB column: 0 or 1 from the options, or -1 just before
        ' the sub leaves.
        Dim intFYVB As Short
        ' Material value from the options. It chooses the lookup branch, and for 2 and 3 it is
        ' also the Zaisitu filter.
        Dim intZai As Short
        ' Serves first as the duct type index taken from the code prefix, then as the loop
        ' variable of the material 0 branch.
        Dim intDuctCode As Short = 0
        ' Unit price returned by GetTanka for the current part number. Only a value above 0
        ' reaches column 3.
        Dim intTanka As Integer
        ' Part number read from PN_Tugite. An empty string means neither flange type found a
        ' joint, and each block clears it before its lookup.
        Dim str_HinCD As String
        ' Text of column 0 of the current duct row, whose prefix decides the duct type.
        Dim tugitemoji As String = ""
        Dim strVal() As String = {}
        ' Prefix of the duct code before the first hyphen, compared whole against the Case lists.
        Dim strVal1 As String
        ' Name of the DuctCode_ column that must be 1 for the current duct type in the material 0
        ' lookups.
        Dim strDuctName As String
        ' Name of the tbl_Tugite column that must be 1. It is filled from TugiteFlg and then
        ' wrapped in square brackets before it goes into SQL.
        Dim strSetFYVB As String


        ' Indexes 0 to 5 hold per-type counts for one diameter and index 6 holds their total, so
        ' every counter array needs at least seven elements. Index 6 has to start at zero because
        ' the totals below add into it.
        For intT = 0 To 6
            ' The arrays are not declared in this sub, so their values outlast each call. Without
            ' this reset, the next call would add its counts on top of the last call's counts.
            intT50(intT) = 0
            intT100(intT) = 0
            intT125(intT) = 0
            intT150(intT) = 0
            intT75(intT) = 0
            intT200(intT) = 0
            intT250(intT) = 0
            intT300(intT) = 0
        Next intT


        ' Cutting the grid back to intLEnd + 1 rows removes the joint rows written by an earlier
        ' call. Without this, FindRow below would find those old rows and add this run's counts on
        ' top of their old quantities.
        frmDuctMitu.flexDuctList.Rows.Count = intLEnd + 1
        ' Row 0 is not read, which matches the FindRow calls below that also start searching at
        ' row 1.
        For i = 1 To intLEnd
            ' intMode only picks which column is counted. The joint rows further down get the same
            ' count in both quantity columns.
            If intMode = 0 Then
                ' One column feeds every counter, so the same duct rows can give different joint
                ' counts in mode 0 and in the other modes.
                intKazu = CIntSafty(frmDuctMitu.flexDuctList(i, DuctListTextMatrixIndex.mcintList_Dai)) '###0328
            Else
                intKazu = CIntSafty(frmDuctMitu.flexDuctList(i, DuctListTextMatrixIndex.mcintList_Dai3)) '###0328
            End If
            ' Rows with a zero or negative quantity add nothing.
            If intKazu > 0 Then
                ' Column 0 holds the code classified below. Joint rows written later put their T
                ' codes into this same column, but they lie past intLEnd and are not read here.
                tugitemoji = frmDuctMitu.flexDuctList(i, 0)
                ' Only the text before the first hyphen decides the duct type. A code without a
                ' hyphen is compared whole.
                strVal = tugitemoji.Split("-")
                ' Split returns at least one element, so strVal(0) exists even when the code has
                ' no hyphen, and an empty code simply matches no Case.
                strVal1 = strVal(0)
                ' Duct type index: D is 0, N is 1, H is 2, F is 3, S is 4, and N2 alone is 5. Any
                ' code not listed, including H2 to H15 and S2 to S15, gets 11 and is not counted.
                ' Changing these groups changes which DuctCode_ column the material 0 lookup uses.
                Select Case strVal1
                    ' Every D prefix from D0 to D30 ends up as 0. The lists are spread over
                    ' several Case lines only by number range.
                    Case "D0", "D1", "D2", "D3", "D4"
                        intDuctCode = 0
                    Case "D5", "D6", "D7", "D8", "D9", "D10", "D11", "D12", "D13", "D14", "D15"
                        intDuctCode = 0
                    ' N2 is not in this list. It has its own Case further down and its own index
                    ' 5.
                    Case "N0", "N1", "N3", "N4"
                        intDuctCode = 1
                    Case "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15"
                        intDuctCode = 1
                    ' H ducts map to 2 only for H0, H1 and H16 to H30.
                    Case "H0", "H1"
                        intDuctCode = 2
                    Case "F0", "F1", "F2", "F3"
                        intDuctCode = 3
                    ' For example, the code F12-2 splits to F12, which matches this list and gives
                    ' 3.
                    Case "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "F13", "F14", "F15"
                        intDuctCode = 3
                    ' S ducts map to 4 only for S0, S1 and S16 to S30.
                    Case "S0", "S1"
                        intDuctCode = 4
                    ' Index 5 is the slot whose joint count later comes from tblCon_N2 instead of
                    ' from these rows.
                    Case "N2"
                        intDuctCode = 5
                    Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29", "D30"
                        intDuctCode = 0
                    Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30"
                        intDuctCode = 1
                    ' N is the only type whose list runs on to N50. D, H, F and S stop at 30.
                    Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
                        intDuctCode = 1
                    Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", "H24", "H25", "H26", "H27", "H28", "H29", "H30"
                        intDuctCode = 2
                    Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                        intDuctCode = 3
                    Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                        intDuctCode = 4

                    ' The match is on the whole prefix, so a code such as D31, or one with spaces
                    ' around the prefix, falls here.
                    Case Else
                        intDuctCode = 11
                End Select

                ' 11 marks an unknown prefix, so such rows never reach the counters.
                If intDuctCode < 11 Then
                    ' The diameter is read from the mcintList_Dpos column. Only 50, 75, 100, 125,
                    ' 150, 200, 250 and 300 are counted; any other value adds nothing.
                    If CIntSafty(frmDuctMitu.flexDuctList(i, DuctListTextMatrixIndex.mcintList_Dpos)) = 50 Then '###0328
                        ' Quantities add up over rows. For example, two D rows of φ50 with
                        ' quantities 2 and 3 leave intT50(0) at 5.
                        intT50(intDuctCode) += intKazu
                    ElseIf CIntSafty(frmDuctMitu.flexDuctList(i, DuctListTextMatrixIndex.mcintList_Dpos)) = 100 Then
                        ' Each ElseIf converts the mcintList_Dpos cell again until one value
                        ' matches. A cell of 0, or of any size not listed, fails every test and
                        ' adds nothing.
                        intT100(intDuctCode) += intKazu
                    ElseIf CIntSafty(frmDuctMitu.flexDuctList(i, DuctListTextMatrixIndex.mcintList_Dpos)) = 125 Then
                        intT125(intDuctCode) += intKazu
                    ElseIf CIntSafty(frmDuctMitu.flexDuctList(i, DuctListTextMatrixIndex.mcintList_Dpos)) = 150 Then
                        intT150(intDuctCode) += intKazu
                    ElseIf CIntSafty(frmDuctMitu.flexDuctList(i, DuctListTextMatrixIndex.mcintList_Dpos)) = 75 Then
                        intT75(intDuctCode) += intKazu
                    ElseIf CIntSafty(frmDuctMitu.flexDuctList(i, DuctListTextMatrixIndex.mcintList_Dpos)) = 200 Then
                        intT200(intDuctCode) += intKazu
                    ElseIf CIntSafty(frmDuctMitu.flexDuctList(i, DuctListTextMatrixIndex.mcintList_Dpos)) = 250 Then
                        intT250(intDuctCode) += intKazu
                    ElseIf CIntSafty(frmDuctMitu.flexDuctList(i, DuctListTextMatrixIndex.mcintList_Dpos)) = 300 Then
                        ' Sizes are tested in the order 50, 100, 125, 150, 75, 200, 250, 300, the
                        ' same order the lookup blocks use later.
                        intT300(intDuctCode) += intKazu
                    End If
                End If

            End If
        Next i

        ' Each type and diameter gets one joint fewer than it has ducts. For example, three D
        ' ducts of φ100 give two joints. A count of zero stays zero instead of going negative. The
        ' results for types 1, 4 and 5 are overwritten by the fixed tables right after, so this
        ' step only lasts for D, H and F.
        For intT = 0 To 5
            ' Only indexes 0 to 5 are reduced. Index 6 is still zero at this point and is filled
            ' by the totals loop after the fixed tables.
            If intT50(intT) > 0 Then intT50(intT) -= 1 '## N側（2→1）、S側（3→4）急変用
            If intT100(intT) > 0 Then intT100(intT) -= 1
            If intT125(intT) > 0 Then intT125(intT) -= 1
            If intT150(intT) > 0 Then intT150(intT) -= 1
            If intT75(intT) > 0 Then intT75(intT) -= 1
            If intT200(intT) > 0 Then intT200(intT) -= 1
            If intT250(intT) > 0 Then intT250(intT) -= 1
            If intT300(intT) > 0 Then intT300(intT) -= 1
        Next intT

        ' Fixed connection counts replace the counted N ducts. The tables run 150, 125, 100, 50,
        ' 75, 200, 250, 300, which differs from the counter arrays, so each index is mapped by
        ' hand. These assignments must stay after the subtraction loop, or the fixed counts would
        ' also lose one.
        intT150(1) = tblCon_N(0)
        intT125(1) = tblCon_N(1)
        intT100(1) = tblCon_N(2)
        intT50(1) = tblCon_N(3)
        intT75(1) = tblCon_N(4)
        intT200(1) = tblCon_N(5)
        intT250(1) = tblCon_N(6)
        intT300(1) = tblCon_N(7)

        ' Same mapping for the S type at index 4.
        intT150(4) = tblCon_S(0)
        intT125(4) = tblCon_S(1)
        intT100(4) = tblCon_S(2)
        intT50(4) = tblCon_S(3)
        intT75(4) = tblCon_S(4)
        intT200(4) = tblCon_S(5)
        intT250(4) = tblCon_S(6)
        intT300(4) = tblCon_S(7)

        ' Same mapping for the N2 type at index 5.
        intT150(5) = tblCon_N2(0)
        intT125(5) = tblCon_N2(1)
        intT100(5) = tblCon_N2(2)
        intT50(5) = tblCon_N2(3)
        intT75(5) = tblCon_N2(4)
        intT200(5) = tblCon_N2(5)
        intT250(5) = tblCon_N2(6)
        intT300(5) = tblCon_N2(7)

        ' Index 6 becomes the total of all six types for each diameter; below it is used only by
        ' the material 2 and 3 branch. Negative entries, which can only come from the fixed
        ' tables, are left out. For example, at φ100 with D 2, F 1, N table 4 and the rest 0,
        ' intT100(6) is 7.
        For intT = 0 To 5
            ' Index 6 lies outside this loop's range, so the sum does not add the total to itself.
            If intT50(intT) > 0 Then intT50(6) += intT50(intT)
            If intT100(intT) > 0 Then intT100(6) += intT100(intT)
            If intT125(intT) > 0 Then intT125(6) += intT125(intT)
            If intT150(intT) > 0 Then intT150(6) += intT150(intT)
            If intT75(intT) > 0 Then intT75(6) += intT75(intT)
            If intT200(intT) > 0 Then intT200(6) += intT200(intT)
            If intT250(intT) > 0 Then intT250(6) += intT250(intT)
            If intT300(intT) > 0 Then intT300(6) += intT300(intT)
        Next intT

        ' strSetFYVB becomes a column name of tbl_Tugite that must equal 1 for a joint to be
        ' picked. Group 1 in the PES database gives the default.
        strSetFYVB = ""

        'セットＦＹＶＢフラグ設定
        gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        ' GroupNo=1 is fixed in the text, so this query gives the same answer whatever the plan
        ' group is.
        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate  WHERE GroupNo=1 ORDER BY RecNo"
        ' The reader lands in a shared variable that the SP query below assigns again.
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        ' An empty result leaves strSetFYVB as it was.
        If gdbRDMstHinAuto.HasRows = False Then
        Else
            ' Only the first row in RecNo order is read; later rows are ignored.
            Do Until gdbRDMstHinAuto.Read = False
                ' TugiteFlg is read as text because it is used as a column name, not as a number.
                strSetFYVB = gdbRDMstHinAuto("TugiteFlg").ToString
                ' Leaving after the first Read is what lets the RecNo order decide which row
                ' counts.
                Exit Do
            Loop
        End If
        ' The reader must be closed before the command runs again, since an open DataReader blocks
        ' further commands on its connection.
        gdbRDMstHinAuto.Close()

        ' For any other plan group, the SP database value replaces the default, but only when that
        ' group has a row. Otherwise the group 1 value stays.
        If L_W.PlanGroupNo <> 1 Then
            ' The group-specific lookup runs on the SP database connection, unlike the group 1
            ' lookup.
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            ' Only the GroupNo value differs from the default query. The RecNo order keeps the
            ' same first-row rule.
            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate  WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
            If gdbRDMstHinAuto.HasRows = False Then

            Else
                Do Until gdbRDMstHinAuto.Read = False
                    ' Overwrites the group 1 value only when a row was actually read.
                    strSetFYVB = gdbRDMstHinAuto("TugiteFlg").ToString
                    Exit Do
                Loop
            End If
            ' Closed inside the If, so it runs only when this reader was opened.
            gdbRDMstHinAuto.Close()
        End If

        'フラグ列名は角括弧で囲んでSQLに渡す
        strSetFYVB = "[" & strSetFYVB.Replace("]", "]]") & "]"

        ' Every lookup variable starts from a known value. The options below then set intFYVB and
        ' intZai, and the branches fill the rest.
        intFYVB = 0
        intTugiteFYVB = 0
        intZai = 0
        str_HinCD = ""
        intTugiteType = 0
        intTanka = 0
        intDuct = 0
        strDuctName = ""
        intFYVB = 0
        intZai = 0
        ' The values 0 and 1 are compared with the FYVB column of tbl_Tugite. If no flange option
        ' is checked, intFYVB stays 0.
        If frmDuctMitu.optFYVB_0.Checked = True Then intFYVB = 0 '片フランジ

        ' The options are tested in order, so if more than one reports checked, the later test
        ' decides the value.
        If frmDuctMitu.optFYVB_1.Checked = True Then intFYVB = 1 '横ビードフランジ

        ' The both option leaves the sub here. The grid was already cut back to intLEnd rows, so
        ' the list ends up with no joint rows and the counts above go unused.
        If frmDuctMitu.optFYVB_2.Checked = True Then intFYVB = -1 : Exit Sub '両方

        ' intZai is compared with the Zaisitu column, so the values 0, 3 and 2 must match that
        ' table, not the order of the options. If no material option is checked, it stays 0.
        If frmDuctMitu.optZai_0.Checked = True Then intZai = 0 '鉄

        ' Both 3 and 2 reach the same Case 2, 3 branch below, where the value itself goes into the
        ' Zaisitu filter.
        If frmDuctMitu.optZai_1.Checked = True Then intZai = 3 'ステンレス

        If frmDuctMitu.optZai_2.Checked = True Then intZai = 2 'ガルバ

        ' Reset before the lookups. Each block writes it with a FindRow result before reading it.
        intTugiteRow = 0
        ' Material 0 looks up a joint for each duct type and diameter through the DuctCode_
        ' columns. Materials 2 and 3 ignore duct type and look up one joint per diameter from the
        ' index 6 totals.
        Select Case intZai

            ' Material 0 is also the result when no material option is checked, since intZai was
            ' reset to 0.
            Case 0 '亜鉛鉄板

                ' Types 1 and 5 both use DuctCode_N, so for one diameter they can give the same
                ' part number. FindRow then returns the row written for type 1, and type 5 adds to
                ' it.
                For intDuctCode = 0 To 5
                    ' intDuctCode here walks the same slots 0 to 5 that the counting loop filled,
                    ' so slot k in each array stands for the duct type that strDuctName names.
                    Select Case intDuctCode
                        Case 0
                            strDuctName = "DuctCode_D"
                        Case 1
                            strDuctName = "DuctCode_N"
                        Case 2
                            strDuctName = "DuctCode_H"
                        Case 3
                            strDuctName = "DuctCode_F"
                        Case 4
                            strDuctName = "DuctCode_S"
                        Case 5
                            strDuctName = "DuctCode_N"
                    End Select

                    ' This is the φ50 block. The blocks for the other diameters repeat its steps
                    ' with their own counter and row code.
                    If intT50(intDuctCode) > 0 Then
                        ' Cleared so that a part number left from an earlier block cannot pass the
                        ' empty test below.
                        str_HinCD = ""

                        ' The same value goes into the duct filter of both queries and into column
                        ' 5 of the row.
                        intDuct = 50

                        ' When several rows match, the first part number in PN_Tugite order wins.
                        gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND " & strDuctName & "=1 AND FYVB=" & intFYVB & " AND " & strSetFYVB & "=1 Order by PN_Tugite"
                        ' The Connection of gcmdMst is not set in this sub, so it must already
                        ' point at the database holding tbl_Tugite. For example, type 0 at φ50
                        ' with intFYVB 1 filters on duct=50, DuctCode_D=1, FYVB=1 and the flag
                        ' column equal to 1.
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            ' The text read here is the key that FindRow later matches against
                            ' column 1.
                            str_HinCD = gdbRDMst("PN_Tugite").ToString
                            Exit Do
                        Loop
                        ' Closed before the next query for the same reason as the reader above.
                        gdbRDMst.Close()
                        ' With no joint for the chosen flange type, the other of 0 and 1 is tried.
                        ' intFYVB cannot be -1 here, because that option has already left the sub.
                        If str_HinCD = "" Then
                            ' For example, intFYVB 0 with no match retries with FYVB=1, and
                            ' intFYVB 1 retries with FYVB=0.
                            If intFYVB = 0 Then
                                ' The second flange type is kept apart from intFYVB, so the first
                                ' choice is unchanged for the next block.
                                intTugiteFYVB = 1
                            Else
                                intTugiteFYVB = 0
                            End If
                            ' Only the FYVB value differs from the first query. The DuctCode_
                            ' column and the flag column stay the same.
                            gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND " & strDuctName & "=1 AND FYVB=" & intTugiteFYVB & " AND " & strSetFYVB & "=1 Order by PN_Tugite"
                            ' The first reader was closed above, so gdbRDMst can take the new
                            ' reader here.
                            gdbRDMst = gcmdMst.ExecuteReader
                            Do Until gdbRDMst.Read = False
                                str_HinCD = gdbRDMst("PN_Tugite").ToString
                                Exit Do
                            Loop
                            ' After this close, str_HinCD is empty only if both flange types found
                            ' nothing.
                            gdbRDMst.Close()
                        End If

                        ' If neither flange type gives a part number, no row is written and these
                        ' joints are left out of the estimate.
                        If str_HinCD <> "" Then
                            ' Searches column 1 from row 1 for a whole-cell match without
                            ' wrapping. A result of -1 means there is no row yet, so one is
                            ' appended at the end.
                            intTugiteRow = frmDuctMitu.flexDuctList.FindRow(str_HinCD, 1, 1, False, True, False)
                            ' FindRow also sees rows appended earlier in this call, which is how a
                            ' shared part number reaches one row instead of two.
                            If intTugiteRow > -1 Then
                                ' A found row is reused as it stands, so the writes below update
                                ' it in place.
                                intTugiteType = intTugiteRow
                            Else
                                ' Rows are appended in loop order: type by type, and within a type
                                ' in block order. For example, with different parts and no other
                                ' counts above 0, D at φ50, D at φ100 and H at φ50 land in that
                                ' row order.
                                frmDuctMitu.flexDuctList.Rows.Count += 1
                                ' The new row is the last row of the grid.
                                intTugiteType = frmDuctMitu.flexDuctList.Rows.Count - 1
                            End If
                            ' Row codes T0 to T7 stand for φ50, 100, 125, 150, 75, 200, 250 and
                            ' 300, in the order of the blocks.
                            frmDuctMitu.flexDuctList(intTugiteType, 0) = "T0"
                            ' Column 1 gets the part number, which is what later FindRow calls
                            ' match on.
                            frmDuctMitu.flexDuctList(intTugiteType, 1) = str_HinCD
                            ' Column 2 gets a fixed description naming the diameter, which pairs
                            ' with the T0 code in column 0.
                            frmDuctMitu.flexDuctList(intTugiteType, 2) = "継手(φ50用)"
                            ' The unit price cell is written only when GetTanka returns more than
                            ' 0; otherwise the cell keeps what it had.
                            intTanka = GetTanka(str_HinCD)
                            If intTanka > 0 Then frmDuctMitu.flexDuctList(intTugiteType, 3) = intTanka
                            ' Every joint row gets 0 in column 4 and its diameter in column 5.
                            frmDuctMitu.flexDuctList(intTugiteType, 4) = 0
                            frmDuctMitu.flexDuctList(intTugiteType, 5) = intDuct
                            ' Adding to the current quantity lets duct types that share a part
                            ' number add into one row instead of writing a duplicate. Both
                            ' quantity columns get the same count whatever intMode is.
                            frmDuctMitu.flexDuctList(intTugiteType, 6) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai)) + intT50(intDuctCode) '###0328
                            ' The read uses the enum column while the write uses column 10. The
                            ' sum therefore carries over between duct types only while
                            ' mcintList_Dai3 is column 10, just as mcintList_Dai must be column 6.
                            ' For example, types 1 and 5 sharing a φ50 part with counts 2 and 1
                            ' leave 3 in both columns.
                            frmDuctMitu.flexDuctList(intTugiteType, 10) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai3)) + intT50(intDuctCode) '###0328
                        End If
                    End If

                    ' φ100 block, row code T1.
                    If intT100(intDuctCode) > 0 Then
                        ' Cleared before the lookup so that a part number from the φ50 block is
                        ' not reused.
                        str_HinCD = ""

                        intDuct = 100
                        ' For type 5 this filters on DuctCode_N, the same as type 1, so both types
                        ' get the same φ100 part whenever the flange filters agree.
                        gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND " & strDuctName & "=1 AND FYVB=" & intFYVB & " AND " & strSetFYVB & "=1 Order by PN_Tugite"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            str_HinCD = gdbRDMst("PN_Tugite").ToString
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                        ' intTugiteFYVB is worked out again in every block, so a fallback here
                        ' carries nothing over to the next diameter.
                        If str_HinCD = "" Then
                            If intFYVB = 0 Then
                                intTugiteFYVB = 1
                            Else
                                intTugiteFYVB = 0
                            End If
                            gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND " & strDuctName & "=1 AND FYVB=" & intTugiteFYVB & " AND " & strSetFYVB & "=1 Order by PN_Tugite"
                            gdbRDMst = gcmdMst.ExecuteReader
                            Do Until gdbRDMst.Read = False
                                str_HinCD = gdbRDMst("PN_Tugite").ToString
                                Exit Do
                            Loop
                            gdbRDMst.Close()
                        End If
                        If str_HinCD <> "" Then
                            ' If another block of this call already wrote this part number, for
                            ' any diameter, FindRow returns that row. The lines below then set its
                            ' code, description and diameter to the φ100 values while adding to
                            ' its quantities.
                            intTugiteRow = frmDuctMitu.flexDuctList.FindRow(str_HinCD, 1, 1, False, True, False)
                            If intTugiteRow > -1 Then
                                intTugiteType = intTugiteRow
                            Else
                                frmDuctMitu.flexDuctList.Rows.Count += 1
                                intTugiteType = frmDuctMitu.flexDuctList.Rows.Count - 1
                            End If
                            ' Row code T1 pairs with the φ100 counter and description.
                            frmDuctMitu.flexDuctList(intTugiteType, 0) = "T1"
                            frmDuctMitu.flexDuctList(intTugiteType, 1) = str_HinCD
                            frmDuctMitu.flexDuctList(intTugiteType, 2) = "継手(φ100用)"
                            ' GetTanka is called once per write, even when the row already existed
                            ' and already had a price from an earlier block.
                            intTanka = GetTanka(str_HinCD)
                            If intTanka > 0 Then frmDuctMitu.flexDuctList(intTugiteType, 3) = intTanka
                            frmDuctMitu.flexDuctList(intTugiteType, 4) = 0
                            frmDuctMitu.flexDuctList(intTugiteType, 5) = intDuct
                            frmDuctMitu.flexDuctList(intTugiteType, 6) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai)) + intT100(intDuctCode) '###0328
                            frmDuctMitu.flexDuctList(intTugiteType, 10) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai3)) + intT100(intDuctCode) '###0328
                        End If
                    End If
                    ' φ125 block, row code T2.
                    If intT125(intDuctCode) > 0 Then
                        str_HinCD = ""

                        ' The φ125 block follows φ100 here, while φ75 waits until after φ150.
                        intDuct = 125
                        gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND " & strDuctName & "=1 AND FYVB=" & intFYVB & " AND " & strSetFYVB & "=1 Order by PN_Tugite"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            str_HinCD = gdbRDMst("PN_Tugite").ToString
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                        If str_HinCD = "" Then
                            If intFYVB = 0 Then
                                intTugiteFYVB = 1
                            Else
                                intTugiteFYVB = 0
                            End If
                            gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND " & strDuctName & "=1 AND FYVB=" & intTugiteFYVB & " AND " & strSetFYVB & "=1 Order by PN_Tugite"
                            gdbRDMst = gcmdMst.ExecuteReader
                            Do Until gdbRDMst.Read = False
                                str_HinCD = gdbRDMst("PN_Tugite").ToString
                                Exit Do
                            Loop
                            gdbRDMst.Close()
                        End If
                        If str_HinCD <> "" Then
                            intTugiteRow = frmDuctMitu.flexDuctList.FindRow(str_HinCD, 1, 1, False, True, False)
                            If intTugiteRow > -1 Then
                                intTugiteType = intTugiteRow
                            Else
                                frmDuctMitu.flexDuctList.Rows.Count += 1
                                intTugiteType = frmDuctMitu.flexDuctList.Rows.Count - 1
                            End If
                            ' Row code T2 pairs with the φ125 counter and description.
                            frmDuctMitu.flexDuctList(intTugiteType, 0) = "T2"
                            frmDuctMitu.flexDuctList(intTugiteType, 1) = str_HinCD
                            frmDuctMitu.flexDuctList(intTugiteType, 2) = "継手(φ125用)"
                            intTanka = GetTanka(str_HinCD)
                            If intTanka > 0 Then frmDuctMitu.flexDuctList(intTugiteType, 3) = intTanka
                            frmDuctMitu.flexDuctList(intTugiteType, 4) = 0
                            frmDuctMitu.flexDuctList(intTugiteType, 5) = intDuct
                            frmDuctMitu.flexDuctList(intTugiteType, 6) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai)) + intT125(intDuctCode) '###0328
                            frmDuctMitu.flexDuctList(intTugiteType, 10) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai3)) + intT125(intDuctCode) '###0328
                        End If
                    End If

                    ' φ150 block, row code T3.
                    If intT150(intDuctCode) > 0 Then
                        str_HinCD = ""

                        intDuct = 150
                        ' For type 1 the φ150 count comes from tblCon_N(0), so this lookup runs
                        ' whenever that entry is above 0, even if no N ducts were listed.
                        gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND " & strDuctName & "=1 AND FYVB=" & intFYVB & " AND " & strSetFYVB & "=1 Order by PN_Tugite"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            str_HinCD = gdbRDMst("PN_Tugite").ToString
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                        If str_HinCD = "" Then
                            If intFYVB = 0 Then
                                intTugiteFYVB = 1
                            Else
                                intTugiteFYVB = 0
                            End If
                            gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND " & strDuctName & "=1 AND FYVB=" & intTugiteFYVB & " AND " & strSetFYVB & "=1 Order by PN_Tugite"
                            gdbRDMst = gcmdMst.ExecuteReader
                            Do Until gdbRDMst.Read = False
                                str_HinCD = gdbRDMst("PN_Tugite").ToString
                                Exit Do
                            Loop
                            gdbRDMst.Close()
                        End If
                        If str_HinCD <> "" Then
                            intTugiteRow = frmDuctMitu.flexDuctList.FindRow(str_HinCD, 1, 1, False, True, False)
                            If intTugiteRow > -1 Then
                                intTugiteType = intTugiteRow
                            Else
                                frmDuctMitu.flexDuctList.Rows.Count += 1
                                intTugiteType = frmDuctMitu.flexDuctList.Rows.Count - 1
                            End If
                            ' Row code T3 pairs with the φ150 counter and description.
                            frmDuctMitu.flexDuctList(intTugiteType, 0) = "T3"
                            frmDuctMitu.flexDuctList(intTugiteType, 1) = str_HinCD
                            frmDuctMitu.flexDuctList(intTugiteType, 2) = "継手(φ150用)"
                            intTanka = GetTanka(str_HinCD)
                            If intTanka > 0 Then frmDuctMitu.flexDuctList(intTugiteType, 3) = intTanka
                            frmDuctMitu.flexDuctList(intTugiteType, 4) = 0
                            ' Column 5 ends up holding the diameter of the last block that wrote
                            ' the row.
                            frmDuctMitu.flexDuctList(intTugiteType, 5) = intDuct
                            frmDuctMitu.flexDuctList(intTugiteType, 6) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai)) + intT150(intDuctCode) '###0328
                            frmDuctMitu.flexDuctList(intTugiteType, 10) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai3)) + intT150(intDuctCode) '###0328
                        End If
                    End If


                    ' φ75 block, row code T4.
                    If intT75(intDuctCode) > 0 Then
                        str_HinCD = ""

                        ' The φ75 block comes after φ150, so for one type its row is appended
                        ' after the φ150 row even though the diameter is smaller.
                        intDuct = 75
                        gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND " & strDuctName & "=1 AND FYVB=" & intFYVB & " AND " & strSetFYVB & "=1 Order by PN_Tugite"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            str_HinCD = gdbRDMst("PN_Tugite").ToString
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                        If str_HinCD = "" Then
                            If intFYVB = 0 Then
                                intTugiteFYVB = 1
                            Else
                                intTugiteFYVB = 0
                            End If
                            gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND " & strDuctName & "=1 AND FYVB=" & intTugiteFYVB & " AND " & strSetFYVB & "=1 Order by PN_Tugite"
                            gdbRDMst = gcmdMst.ExecuteReader
                            Do Until gdbRDMst.Read = False
                                str_HinCD = gdbRDMst("PN_Tugite").ToString
                                Exit Do
                            Loop
                            gdbRDMst.Close()
                        End If
                        If str_HinCD <> "" Then
                            intTugiteRow = frmDuctMitu.flexDuctList.FindRow(str_HinCD, 1, 1, False, True, False)
                            If intTugiteRow > -1 Then
                                intTugiteType = intTugiteRow
                            Else
                                frmDuctMitu.flexDuctList.Rows.Count += 1
                                intTugiteType = frmDuctMitu.flexDuctList.Rows.Count - 1
                            End If
                            ' T4 is the φ75 code because codes follow block order, not size order.
                            frmDuctMitu.flexDuctList(intTugiteType, 0) = "T4"
                            frmDuctMitu.flexDuctList(intTugiteType, 1) = str_HinCD
                            frmDuctMitu.flexDuctList(intTugiteType, 2) = "継手(φ75用)"
                            intTanka = GetTanka(str_HinCD)
                            If intTanka > 0 Then frmDuctMitu.flexDuctList(intTugiteType, 3) = intTanka
                            frmDuctMitu.flexDuctList(intTugiteType, 4) = 0
                            frmDuctMitu.flexDuctList(intTugiteType, 5) = intDuct
                            frmDuctMitu.flexDuctList(intTugiteType, 6) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai)) + intT75(intDuctCode) '###0328
                            frmDuctMitu.flexDuctList(intTugiteType, 10) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai3)) + intT75(intDuctCode) '###0328
                        End If
                    End If
                    ' φ200 block, row code T5.
                    If intT200(intDuctCode) > 0 Then
                        str_HinCD = ""

                        intDuct = 200
                        ' From here on, the φ200, φ250 and φ300 blocks cover the sizes above 150
                        ' in ascending order.
                        gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND " & strDuctName & "=1 AND FYVB=" & intFYVB & " AND " & strSetFYVB & "=1 Order by PN_Tugite"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            str_HinCD = gdbRDMst("PN_Tugite").ToString
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                        If str_HinCD = "" Then
                            If intFYVB = 0 Then
                                intTugiteFYVB = 1
                            Else
                                intTugiteFYVB = 0
                            End If
                            gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND " & strDuctName & "=1 AND FYVB=" & intTugiteFYVB & " AND " & strSetFYVB & "=1 Order by PN_Tugite"
                            gdbRDMst = gcmdMst.ExecuteReader
                            Do Until gdbRDMst.Read = False
                                str_HinCD = gdbRDMst("PN_Tugite").ToString
                                Exit Do
                            Loop
                            gdbRDMst.Close()
                        End If
                        If str_HinCD <> "" Then
                            intTugiteRow = frmDuctMitu.flexDuctList.FindRow(str_HinCD, 1, 1, False, True, False)
                            If intTugiteRow > -1 Then
                                intTugiteType = intTugiteRow
                            Else
                                frmDuctMitu.flexDuctList.Rows.Count += 1
                                intTugiteType = frmDuctMitu.flexDuctList.Rows.Count - 1
                            End If
                            ' Row code T5 pairs with the φ200 counter and description.
                            frmDuctMitu.flexDuctList(intTugiteType, 0) = "T5"
                            frmDuctMitu.flexDuctList(intTugiteType, 1) = str_HinCD
                            frmDuctMitu.flexDuctList(intTugiteType, 2) = "継手(φ200用)"
                            intTanka = GetTanka(str_HinCD)
                            If intTanka > 0 Then frmDuctMitu.flexDuctList(intTugiteType, 3) = intTanka
                            frmDuctMitu.flexDuctList(intTugiteType, 4) = 0
                            frmDuctMitu.flexDuctList(intTugiteType, 5) = intDuct
                            frmDuctMitu.flexDuctList(intTugiteType, 6) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai)) + intT200(intDuctCode) '###0328
                            frmDuctMitu.flexDuctList(intTugiteType, 10) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai3)) + intT200(intDuctCode) '###0328
                        End If
                    End If
                    ' φ250 block, row code T6.
                    If intT250(intDuctCode) > 0 Then
                        str_HinCD = ""

                        intDuct = 250
                        gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND " & strDuctName & "=1 AND FYVB=" & intFYVB & " AND " & strSetFYVB & "=1 Order by PN_Tugite"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            str_HinCD = gdbRDMst("PN_Tugite").ToString
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                        If str_HinCD = "" Then
                            If intFYVB = 0 Then
                                intTugiteFYVB = 1
                            Else
                                intTugiteFYVB = 0
                            End If
                            gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND " & strDuctName & "=1 AND FYVB=" & intTugiteFYVB & " AND " & strSetFYVB & "=1 Order by PN_Tugite"
                            gdbRDMst = gcmdMst.ExecuteReader
                            Do Until gdbRDMst.Read = False
                                str_HinCD = gdbRDMst("PN_Tugite").ToString
                                Exit Do
                            Loop
                            gdbRDMst.Close()
                        End If
                        If str_HinCD <> "" Then
                            intTugiteRow = frmDuctMitu.flexDuctList.FindRow(str_HinCD, 1, 1, False, True, False)
                            If intTugiteRow > -1 Then
                                intTugiteType = intTugiteRow
                            Else
                                frmDuctMitu.flexDuctList.Rows.Count += 1
                                intTugiteType = frmDuctMitu.flexDuctList.Rows.Count - 1
                            End If
                            ' Row code T6 pairs with the φ250 counter and description.
                            frmDuctMitu.flexDuctList(intTugiteType, 0) = "T6"
                            frmDuctMitu.flexDuctList(intTugiteType, 1) = str_HinCD
                            frmDuctMitu.flexDuctList(intTugiteType, 2) = "継手(φ250用)"
                            intTanka = GetTanka(str_HinCD)
                            If intTanka > 0 Then frmDuctMitu.flexDuctList(intTugiteType, 3) = intTanka
                            frmDuctMitu.flexDuctList(intTugiteType, 4) = 0
                            frmDuctMitu.flexDuctList(intTugiteType, 5) = intDuct
                            frmDuctMitu.flexDuctList(intTugiteType, 6) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai)) + intT250(intDuctCode) '###0328
                            frmDuctMitu.flexDuctList(intTugiteType, 10) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai3)) + intT250(intDuctCode) '###0328
                        End If
                    End If
                    ' φ300 block, row code T7.
                    If intT300(intDuctCode) > 0 Then
                        str_HinCD = ""

                        intDuct = 300
                        ' For type 4 the φ300 count comes from tblCon_S(7), so this lookup runs
                        ' whenever that entry is above 0, even if no S ducts were listed.
                        gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND " & strDuctName & "=1 AND FYVB=" & intFYVB & " AND " & strSetFYVB & "=1 Order by PN_Tugite"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            str_HinCD = gdbRDMst("PN_Tugite").ToString
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                        If str_HinCD = "" Then
                            If intFYVB = 0 Then
                                intTugiteFYVB = 1
                            Else
                                intTugiteFYVB = 0
                            End If
                            gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND " & strDuctName & "=1 AND FYVB=" & intTugiteFYVB & " AND " & strSetFYVB & "=1 Order by PN_Tugite"
                            gdbRDMst = gcmdMst.ExecuteReader
                            Do Until gdbRDMst.Read = False
                                str_HinCD = gdbRDMst("PN_Tugite").ToString
                                Exit Do
                            Loop
                            gdbRDMst.Close()
                        End If
                        If str_HinCD <> "" Then
                            intTugiteRow = frmDuctMitu.flexDuctList.FindRow(str_HinCD, 1, 1, False, True, False)
                            If intTugiteRow > -1 Then
                                intTugiteType = intTugiteRow
                            Else
                                frmDuctMitu.flexDuctList.Rows.Count += 1
                                intTugiteType = frmDuctMitu.flexDuctList.Rows.Count - 1
                            End If
                            ' T7 is the last row code. The eight blocks use the codes T0 to T7,
                            ' one each.
                            frmDuctMitu.flexDuctList(intTugiteType, 0) = "T7"
                            frmDuctMitu.flexDuctList(intTugiteType, 1) = str_HinCD
                            frmDuctMitu.flexDuctList(intTugiteType, 2) = "継手(φ300用)"
                            intTanka = GetTanka(str_HinCD)
                            If intTanka > 0 Then frmDuctMitu.flexDuctList(intTugiteType, 3) = intTanka
                            frmDuctMitu.flexDuctList(intTugiteType, 4) = 0
                            frmDuctMitu.flexDuctList(intTugiteType, 5) = intDuct
                            frmDuctMitu.flexDuctList(intTugiteType, 6) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai)) + intT300(intDuctCode) '###0328
                            frmDuctMitu.flexDuctList(intTugiteType, 10) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai3)) + intT300(intDuctCode) '###0328
                        End If
                    End If
                Next

            ' No DuctCode_ column is checked here, so the split into duct types matters only
            ' through the totals in index 6.
            Case 2, 3 'ガルバリウム, ステンレス

                ' One joint part per diameter covers every duct type here, so the quantity is the
                ' index 6 total.
                If intT50(6) > 0 Then
                    ' Cleared before the lookup, as in the material 0 blocks.
                    str_HinCD = ""

                    ' For example, with intZai 3 and intFYVB 0, the φ50 query filters on duct=50,
                    ' Zaisitu=3, FYVB=0, NonDuctCode=1 and the flag column.
                    intDuct = 50
                    ' The match is on Zaisitu and on NonDuctCode=1; no DuctCode_ column is checked
                    ' in this branch.
                    gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND Zaisitu=" & intZai & " AND FYVB=" & intFYVB & " AND NonDuctCode=1 AND " & strSetFYVB & "=1 Order by PN_Tugite"
                    ' Runs on gcmdMst with the same connection the material 0 queries use.
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        str_HinCD = gdbRDMst("PN_Tugite").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                    ' Same fallback to the other flange type as in the material 0 branch.
                    If str_HinCD = "" Then
                        ' For example, intFYVB 1 with no match here retries with FYVB=0 and the
                        ' same Zaisitu.
                        If intFYVB = 0 Then
                            intTugiteFYVB = 1
                        Else
                            intTugiteFYVB = 0
                        End If
                        gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND Zaisitu=" & intZai & " AND FYVB=" & intTugiteFYVB & " AND NonDuctCode=1 AND " & strSetFYVB & "=1 Order by PN_Tugite"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            str_HinCD = gdbRDMst("PN_Tugite").ToString
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                    End If

                    ' Same find-or-append step as above. A row found by part number has the total
                    ' added to both quantity columns.
                    If str_HinCD <> "" Then
                        ' Each diameter has one lookup here, so FindRow can match only a row
                        ' written by an earlier diameter of this branch or a row at or before
                        ' intLEnd.
                        intTugiteRow = frmDuctMitu.flexDuctList.FindRow(str_HinCD, 1, 1, False, True, False)
                        If intTugiteRow > -1 Then
                            intTugiteType = intTugiteRow
                        Else
                            frmDuctMitu.flexDuctList.Rows.Count += 1
                            intTugiteType = frmDuctMitu.flexDuctList.Rows.Count - 1
                        End If
                        ' Row codes follow the same diameter order as the material 0 branch, so T0
                        ' still means φ50.
                        frmDuctMitu.flexDuctList(intTugiteType, 0) = "T0"
                        frmDuctMitu.flexDuctList(intTugiteType, 1) = str_HinCD
                        frmDuctMitu.flexDuctList(intTugiteType, 2) = "継手(φ50用)"
                        intTanka = GetTanka(str_HinCD)
                        If intTanka > 0 Then frmDuctMitu.flexDuctList(intTugiteType, 3) = intTanka
                        frmDuctMitu.flexDuctList(intTugiteType, 4) = 0
                        frmDuctMitu.flexDuctList(intTugiteType, 5) = intDuct
                        ' The total added here already includes the positive entries of the fixed
                        ' N, S and N2 tables, since they were summed into index 6.
                        frmDuctMitu.flexDuctList(intTugiteType, 6) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai)) + intT50(6) '###0328
                        frmDuctMitu.flexDuctList(intTugiteType, 10) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai3)) + intT50(6) '###0328
                    End If
                End If
                ' The remaining blocks follow the φ50 block with their own total and the same row
                ' codes T1 to T7 as the material 0 branch.
                If intT100(6) > 0 Then
                    ' φ100 total block, row code T1. Apart from the diameter, the total and the
                    ' code, its steps match the φ50 block above.
                    str_HinCD = ""

                    intDuct = 100
                    gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND Zaisitu=" & intZai & " AND FYVB=" & intFYVB & " AND NonDuctCode=1 AND " & strSetFYVB & "=1 Order by PN_Tugite"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        str_HinCD = gdbRDMst("PN_Tugite").ToString
                        Exit Do
                    Loop
                    ' Closed before the fallback query assigns gdbRDMst again.
                    gdbRDMst.Close()
                    If str_HinCD = "" Then
                        If intFYVB = 0 Then
                            intTugiteFYVB = 1
                        Else
                            intTugiteFYVB = 0
                        End If
                        ' Only FYVB changes in the retry. Zaisitu and NonDuctCode stay as in the
                        ' first query.
                        gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND Zaisitu=" & intZai & " AND FYVB=" & intTugiteFYVB & " AND NonDuctCode=1 AND " & strSetFYVB & "=1 Order by PN_Tugite"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            str_HinCD = gdbRDMst("PN_Tugite").ToString
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                    End If
                    If str_HinCD <> "" Then
                        intTugiteRow = frmDuctMitu.flexDuctList.FindRow(str_HinCD, 1, 1, False, True, False)
                        If intTugiteRow > -1 Then
                            intTugiteType = intTugiteRow
                        Else
                            frmDuctMitu.flexDuctList.Rows.Count += 1
                            intTugiteType = frmDuctMitu.flexDuctList.Rows.Count - 1
                        End If
                        frmDuctMitu.flexDuctList(intTugiteType, 0) = "T1"
                        frmDuctMitu.flexDuctList(intTugiteType, 1) = str_HinCD
                        frmDuctMitu.flexDuctList(intTugiteType, 2) = "継手(φ100用)"
                        intTanka = GetTanka(str_HinCD)
                        If intTanka > 0 Then frmDuctMitu.flexDuctList(intTugiteType, 3) = intTanka
                        frmDuctMitu.flexDuctList(intTugiteType, 4) = 0
                        frmDuctMitu.flexDuctList(intTugiteType, 5) = intDuct
                        ' A φ100 total of 7 lands here as 7 in both quantity columns of one row
                        ' instead of being split by duct type.
                        frmDuctMitu.flexDuctList(intTugiteType, 6) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai)) + intT100(6) '###0328
                        frmDuctMitu.flexDuctList(intTugiteType, 10) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai3)) + intT100(6) '###0328
                    End If
                End If
                If intT125(6) > 0 Then
                    ' φ125 total block, row code T2.
                    str_HinCD = ""

                    intDuct = 125
                    gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND Zaisitu=" & intZai & " AND FYVB=" & intFYVB & " AND NonDuctCode=1 AND " & strSetFYVB & "=1 Order by PN_Tugite"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        str_HinCD = gdbRDMst("PN_Tugite").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                    If str_HinCD = "" Then
                        If intFYVB = 0 Then
                            intTugiteFYVB = 1
                        Else
                            intTugiteFYVB = 0
                        End If
                        gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND Zaisitu=" & intZai & " AND FYVB=" & intTugiteFYVB & " AND NonDuctCode=1 AND " & strSetFYVB & "=1 Order by PN_Tugite"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            str_HinCD = gdbRDMst("PN_Tugite").ToString
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                    End If
                    If str_HinCD <> "" Then
                        intTugiteRow = frmDuctMitu.flexDuctList.FindRow(str_HinCD, 1, 1, False, True, False)
                        If intTugiteRow > -1 Then
                            intTugiteType = intTugiteRow
                        Else
                            frmDuctMitu.flexDuctList.Rows.Count += 1
                            intTugiteType = frmDuctMitu.flexDuctList.Rows.Count - 1
                        End If
                        ' Row code T2 pairs with the φ125 total and description.
                        frmDuctMitu.flexDuctList(intTugiteType, 0) = "T2"
                        frmDuctMitu.flexDuctList(intTugiteType, 1) = str_HinCD
                        frmDuctMitu.flexDuctList(intTugiteType, 2) = "継手(φ125用)"
                        intTanka = GetTanka(str_HinCD)
                        If intTanka > 0 Then frmDuctMitu.flexDuctList(intTugiteType, 3) = intTanka
                        frmDuctMitu.flexDuctList(intTugiteType, 4) = 0
                        frmDuctMitu.flexDuctList(intTugiteType, 5) = intDuct
                        frmDuctMitu.flexDuctList(intTugiteType, 6) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai)) + intT125(6) '###0328
                        frmDuctMitu.flexDuctList(intTugiteType, 10) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai3)) + intT125(6) '###0328
                    End If
                End If

                If intT150(6) > 0 Then
                    ' φ150 total block, row code T3.
                    str_HinCD = ""

                    intDuct = 150
                    gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND Zaisitu=" & intZai & " AND FYVB=" & intFYVB & " AND NonDuctCode=1 AND " & strSetFYVB & "=1 Order by PN_Tugite"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        str_HinCD = gdbRDMst("PN_Tugite").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                    If str_HinCD = "" Then
                        If intFYVB = 0 Then
                            intTugiteFYVB = 1
                        Else
                            intTugiteFYVB = 0
                        End If
                        gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND Zaisitu=" & intZai & " AND FYVB=" & intTugiteFYVB & " AND NonDuctCode=1 AND " & strSetFYVB & "=1 Order by PN_Tugite"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            str_HinCD = gdbRDMst("PN_Tugite").ToString
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                    End If
                    If str_HinCD <> "" Then
                        intTugiteRow = frmDuctMitu.flexDuctList.FindRow(str_HinCD, 1, 1, False, True, False)
                        If intTugiteRow > -1 Then
                            intTugiteType = intTugiteRow
                        Else
                            frmDuctMitu.flexDuctList.Rows.Count += 1
                            intTugiteType = frmDuctMitu.flexDuctList.Rows.Count - 1
                        End If
                        ' Row code T3 pairs with the φ150 total and description.
                        frmDuctMitu.flexDuctList(intTugiteType, 0) = "T3"
                        frmDuctMitu.flexDuctList(intTugiteType, 1) = str_HinCD
                        frmDuctMitu.flexDuctList(intTugiteType, 2) = "継手(φ150用)"
                        intTanka = GetTanka(str_HinCD)
                        If intTanka > 0 Then frmDuctMitu.flexDuctList(intTugiteType, 3) = intTanka
                        frmDuctMitu.flexDuctList(intTugiteType, 4) = 0
                        frmDuctMitu.flexDuctList(intTugiteType, 5) = intDuct
                        frmDuctMitu.flexDuctList(intTugiteType, 6) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai)) + intT150(6) '###0328
                        frmDuctMitu.flexDuctList(intTugiteType, 10) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai3)) + intT150(6) '###0328
                    End If
                End If

                If intT75(6) > 0 Then
                    ' φ75 total block, row code T4. As in the material 0 branch, it follows φ150.
                    str_HinCD = ""

                    intDuct = 75
                    gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND Zaisitu=" & intZai & " AND FYVB=" & intFYVB & " AND NonDuctCode=1 AND " & strSetFYVB & "=1 Order by PN_Tugite"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        str_HinCD = gdbRDMst("PN_Tugite").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                    If str_HinCD = "" Then
                        If intFYVB = 0 Then
                            intTugiteFYVB = 1
                        Else
                            intTugiteFYVB = 0
                        End If
                        gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND Zaisitu=" & intZai & " AND FYVB=" & intTugiteFYVB & " AND NonDuctCode=1 AND " & strSetFYVB & "=1 Order by PN_Tugite"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            str_HinCD = gdbRDMst("PN_Tugite").ToString
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                    End If
                    If str_HinCD <> "" Then
                        intTugiteRow = frmDuctMitu.flexDuctList.FindRow(str_HinCD, 1, 1, False, True, False)
                        If intTugiteRow > -1 Then
                            intTugiteType = intTugiteRow
                        Else
                            frmDuctMitu.flexDuctList.Rows.Count += 1
                            intTugiteType = frmDuctMitu.flexDuctList.Rows.Count - 1
                        End If
                        ' T4 is the φ75 code because codes follow block order, not size order.
                        frmDuctMitu.flexDuctList(intTugiteType, 0) = "T4"
                        frmDuctMitu.flexDuctList(intTugiteType, 1) = str_HinCD
                        frmDuctMitu.flexDuctList(intTugiteType, 2) = "継手(φ75用)"
                        intTanka = GetTanka(str_HinCD)
                        If intTanka > 0 Then frmDuctMitu.flexDuctList(intTugiteType, 3) = intTanka
                        frmDuctMitu.flexDuctList(intTugiteType, 4) = 0
                        frmDuctMitu.flexDuctList(intTugiteType, 5) = intDuct
                        frmDuctMitu.flexDuctList(intTugiteType, 6) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai)) + intT75(6) '###0328
                        frmDuctMitu.flexDuctList(intTugiteType, 10) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai3)) + intT75(6) '###0328
                    End If
                End If
                If intT200(6) > 0 Then
                    ' φ200 total block, row code T5.
                    str_HinCD = ""

                    intDuct = 200
                    gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND Zaisitu=" & intZai & " AND FYVB=" & intFYVB & " AND NonDuctCode=1 AND " & strSetFYVB & "=1 Order by PN_Tugite"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        str_HinCD = gdbRDMst("PN_Tugite").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                    If str_HinCD = "" Then
                        If intFYVB = 0 Then
                            intTugiteFYVB = 1
                        Else
                            intTugiteFYVB = 0
                        End If
                        gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND Zaisitu=" & intZai & " AND FYVB=" & intTugiteFYVB & " AND NonDuctCode=1 AND " & strSetFYVB & "=1 Order by PN_Tugite"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            str_HinCD = gdbRDMst("PN_Tugite").ToString
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                    End If
                    If str_HinCD <> "" Then
                        intTugiteRow = frmDuctMitu.flexDuctList.FindRow(str_HinCD, 1, 1, False, True, False)
                        If intTugiteRow > -1 Then
                            intTugiteType = intTugiteRow
                        Else
                            frmDuctMitu.flexDuctList.Rows.Count += 1
                            intTugiteType = frmDuctMitu.flexDuctList.Rows.Count - 1
                        End If
                        ' Row code T5 pairs with the φ200 total and description.
                        frmDuctMitu.flexDuctList(intTugiteType, 0) = "T5"
                        frmDuctMitu.flexDuctList(intTugiteType, 1) = str_HinCD
                        frmDuctMitu.flexDuctList(intTugiteType, 2) = "継手(φ200用)"
                        intTanka = GetTanka(str_HinCD)
                        If intTanka > 0 Then frmDuctMitu.flexDuctList(intTugiteType, 3) = intTanka
                        frmDuctMitu.flexDuctList(intTugiteType, 4) = 0
                        frmDuctMitu.flexDuctList(intTugiteType, 5) = intDuct
                        frmDuctMitu.flexDuctList(intTugiteType, 6) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai)) + intT200(6) '###0328
                        frmDuctMitu.flexDuctList(intTugiteType, 10) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai3)) + intT200(6) '###0328
                    End If
                End If
                If intT250(6) > 0 Then
                    ' φ250 total block, row code T6.
                    str_HinCD = ""

                    intDuct = 250
                    gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND Zaisitu=" & intZai & " AND FYVB=" & intFYVB & " AND NonDuctCode=1 AND " & strSetFYVB & "=1 Order by PN_Tugite"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        str_HinCD = gdbRDMst("PN_Tugite").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                    If str_HinCD = "" Then
                        If intFYVB = 0 Then
                            intTugiteFYVB = 1
                        Else
                            intTugiteFYVB = 0
                        End If
                        gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND Zaisitu=" & intZai & " AND FYVB=" & intTugiteFYVB & " AND NonDuctCode=1 AND " & strSetFYVB & "=1 Order by PN_Tugite"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            str_HinCD = gdbRDMst("PN_Tugite").ToString
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                    End If
                    If str_HinCD <> "" Then
                        intTugiteRow = frmDuctMitu.flexDuctList.FindRow(str_HinCD, 1, 1, False, True, False)
                        If intTugiteRow > -1 Then
                            intTugiteType = intTugiteRow
                        Else
                            frmDuctMitu.flexDuctList.Rows.Count += 1
                            intTugiteType = frmDuctMitu.flexDuctList.Rows.Count - 1
                        End If
                        ' Row code T6 pairs with the φ250 total and description.
                        frmDuctMitu.flexDuctList(intTugiteType, 0) = "T6"
                        frmDuctMitu.flexDuctList(intTugiteType, 1) = str_HinCD
                        frmDuctMitu.flexDuctList(intTugiteType, 2) = "継手(φ250用)"
                        intTanka = GetTanka(str_HinCD)
                        If intTanka > 0 Then frmDuctMitu.flexDuctList(intTugiteType, 3) = intTanka
                        frmDuctMitu.flexDuctList(intTugiteType, 4) = 0
                        frmDuctMitu.flexDuctList(intTugiteType, 5) = intDuct
                        frmDuctMitu.flexDuctList(intTugiteType, 6) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai)) + intT250(6) '###0328
                        frmDuctMitu.flexDuctList(intTugiteType, 10) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai3)) + intT250(6) '###0328
                    End If
                End If

                If intT300(6) > 0 Then
                    ' φ300 total block, the last lookup of this branch, row code T7.
                    str_HinCD = ""

                    intDuct = 300
                    gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND Zaisitu=" & intZai & " AND FYVB=" & intFYVB & " AND NonDuctCode=1 AND " & strSetFYVB & "=1 Order by PN_Tugite"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        str_HinCD = gdbRDMst("PN_Tugite").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                    If str_HinCD = "" Then
                        If intFYVB = 0 Then
                            intTugiteFYVB = 1
                        Else
                            intTugiteFYVB = 0
                        End If
                        gcmdMst.CommandText = "select * from tbl_Tugite WHERE duct=" & intDuct & " AND Zaisitu=" & intZai & " AND FYVB=" & intTugiteFYVB & " AND NonDuctCode=1 AND " & strSetFYVB & "=1 Order by PN_Tugite"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            str_HinCD = gdbRDMst("PN_Tugite").ToString
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                    End If
                    If str_HinCD <> "" Then
                        intTugiteRow = frmDuctMitu.flexDuctList.FindRow(str_HinCD, 1, 1, False, True, False)
                        If intTugiteRow > -1 Then
                            intTugiteType = intTugiteRow
                        Else
                            frmDuctMitu.flexDuctList.Rows.Count += 1
                            intTugiteType = frmDuctMitu.flexDuctList.Rows.Count - 1
                        End If
                        ' Row code T7 pairs with the φ300 total and description.
                        frmDuctMitu.flexDuctList(intTugiteType, 0) = "T7"
                        frmDuctMitu.flexDuctList(intTugiteType, 1) = str_HinCD
                        frmDuctMitu.flexDuctList(intTugiteType, 2) = "継手(φ300用)"
                        intTanka = GetTanka(str_HinCD)
                        If intTanka > 0 Then frmDuctMitu.flexDuctList(intTugiteType, 3) = intTanka
                        frmDuctMitu.flexDuctList(intTugiteType, 4) = 0
                        frmDuctMitu.flexDuctList(intTugiteType, 5) = intDuct
                        frmDuctMitu.flexDuctList(intTugiteType, 6) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai)) + intT300(6) '###0328
                        frmDuctMitu.flexDuctList(intTugiteType, 10) = CIntSafty(frmDuctMitu.flexDuctList(intTugiteType, DuctListTextMatrixIndex.mcintList_Dai3)) + intT300(6) '###0328
                    End If
                End If

        End Select
        ' Only rows after intLEnd get their amounts here, which are the joint rows appended in
        ' this call. A joint whose part number FindRow matched among rows 1 to intLEnd keeps its
        ' old amount.
        If frmDuctMitu.flexDuctList.Rows.Count - 1 > intLEnd Then
            ' Rows.Count - 1 is the last row index, so the loop runs from the first row after
            ' intLEnd to the end of the grid.
            For i = intLEnd + 1 To frmDuctMitu.flexDuctList.Rows.Count - 1
                ' The amount is unit price times quantity. For example, 1200 in column 3 and 3 in
                ' column 6 give 3600 in column 7. Column 11 is computed from column 10 the same
                ' way.
                frmDuctMitu.flexDuctList(i, 7) = frmDuctMitu.flexDuctList(i, 3) * frmDuctMitu.flexDuctList(i, 6)
                ' The grid cells are multiplied as Object values at run time, so the contents of
                ' columns 3 and 10 are converted to numbers when this line runs.
                frmDuctMitu.flexDuctList(i, 11) = frmDuctMitu.flexDuctList(i, 3) * frmDuctMitu.flexDuctList(i, 10)
            Next i
        End If
    End Sub

End Module
