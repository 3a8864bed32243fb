' Turns the piece counts on the duct rows of frmDuctMitu.flexDuctList into priced joint rows, then
' recalculates the grid amounts. Counts go from the grid into the module-level intT arrays by
' group and diameter, lose one per nonzero count, and are then partly replaced by the tblCon
' counters that SetDuctNeedLen fills. Per-diameter totals are summed into index 9 before any part
' is looked up. The FYVB and material options then price joints per group, by material totals, or
' not at all. Every path meets at OutIF2, where amounts are set and CalcDuctKin runs, so intLEnd
' and the options must be in place first.
Partial Module basMituTotal

    ' /// <summary>
    ' /// 継手耐震Setting
    ' /// </summary>
    ' /// <remarks></remarks>
    Public Sub SetTugite(ByVal intMode As Short)

        ' Rebuilds the joint rows below the duct rows of flexDuctList. It sums pieces per group
        ' and diameter from rows 1 to intLEnd and turns those sums into joint counts. For each
        ' nonzero count it finds a part in tbl_Tugite or tbl_Tugite_PAC, then adds or merges one
        ' row per part with price, diameter and quantity. It relies on intLEnd being the last duct
        ' row and on the FYVB and material options of frmDuctMitu.
        Dim i As Short
        ' flCnt walks the duct rows, and f holds the quantity read from the chosen column of the
        ' current row.
        Dim flCnt As Short
        Dim f As Short
        ' strDuctAry holds column 0 split at each "-"; only its first element is ever read.
        Dim strDuctAry() As String
        Dim strDuct As String
        ' Held in a variable so the three places that treat the PAC group specially agree on one
        ' index: the query choice in the group loop, the total sum and the separate pricing after
        ' OutIF1.
        Dim intGrpNo_N2_PAC As Short

        ' Group 8 holds D25 to D30. It is priced from tbl_Tugite_PAC and is kept out of the total
        ' in index 9.
        intGrpNo_N2_PAC = 8

        '// 配列を初期化(グループは、0:D/Dec,1:N/Dec,2/H/Dec,3/F/Dec,4/S/Dec,5/N/N2)
        For i = 0 To 9
            ' Indexes 0 to 8 hold the per-group counts and index 9 the total. These arrays are not
            ' local to this routine and index 9 is only ever added to, so without this reset the
            ' counts of an earlier call would carry over.
            intT50(i) = 0
            intT100(i) = 0
            intT125(i) = 0
            intT150(i) = 0
            intT75(i) = 0
            intT200(i) = 0
            intT250(i) = 0
            intT300(i) = 0
        Next i

        '// flexDuctListの行を解析し、羽タイプ別にダクト毎の数量を配列に格納
        frmDuctMitu.flexDuctList.Rows.Count = intLEnd + 1 '// 耐震継手行を削除
        ' Row 0 is never read here. Rows 1 to intLEnd are taken to be duct rows, so the caller has
        ' to set intLEnd before calling, as SetDuctNeedLen does.
        For flCnt = 1 To intLEnd

            ' intMode chooses which quantity column is read: 0 reads column 6 and any other value
            ' reads column 10. Both columns are written on the joint rows below, so the mode only
            ' affects the input side.
            If intMode = 0 Then
                ' Column 6 is where SetDuctNeedLen adds its automatic piece counts; a row holding
                ' 4 there gives f = 4.
                f = CIntSafty(frmDuctMitu.flexDuctList(flCnt, 6))
            Else
                f = CIntSafty(frmDuctMitu.flexDuctList(flCnt, 10))
            End If

            ' Rows with zero or negative quantity add nothing to any group.
            If f > 0 Then
                ' Example: a code of D25-2 yields D25 as the first element and lands in group 8.
                ' An empty cell yields a single empty element and falls to Case Else.
                strDuct = frmDuctMitu.flexDuctList.Item(flCnt, 0)
                strDuctAry = strDuct.Split("-"c)
                ' Only the text before the first "-" in column 0 picks the group; a value with no
                ' "-" is matched whole. D codes go to 0, except D2 to 6 and D25 to D30 to 8. N
                ' codes go to 1, except N2 to 5. H codes go to 2, F codes to 3 except F2 to 7, and
                ' S codes to 4. A prefix not listed gets 11 and the row is skipped, so a new duct
                ' code needs a Case here or its pieces get no joints.
                Select Case strDuctAry(0)
                    ' Each Case is an exact text match on the untrimmed code, so a code with a
                    ' leading or trailing space falls to Case Else and adds no joints.
                    Case "D0"   '// D/N0
                        i = 0
                    Case "D1"   '// D/N1
                        i = 0
                    Case "D3"   '// D/N3
                        i = 0
                    Case "D4"   '// D/N4
                        i = 0
                    ' D2 and F2 keep their own counts in groups 6 and 7. When parts are looked up,
                    ' they still use the D and F duct-code columns.
                    Case "D2"   '// D/F0
                        i = 6
                    Case "D5"   '// D/S1
                        i = 0
                    Case "D6"
                        i = 0
                    Case "D7"
                        i = 0
                    Case "D8"
                        i = 0
                    Case "D9"
                        i = 0
                    Case "D10"
                        i = 0
                    Case "D11"
                        i = 0
                    Case "D12"
                        i = 0
                    Case "D13"
                        i = 0
                    Case "D14"
                        i = 0
                    Case "D15"
                        i = 0
                    ' Group 1's scanned count is later replaced by tblCon_N. Moving a code from
                    ' one N case to another therefore changes nothing, and only mapping it to a
                    ' group other than 1, 4 or 5 would alter the result.
                    Case "N0"   '// N/N0
                        i = 1
                    Case "N1"
                        i = 1
                    Case "N3"
                        i = 1
                    Case "N4"
                        i = 1
                    Case "N5"   '// N/H1
                        i = 1
                    Case "N6"
                        i = 1
                    Case "N7"
                        i = 1
                    Case "N8"
                        i = 1
                    Case "N9"
                        i = 1
                    Case "N10"
                        i = 1
                    Case "N11"
                        i = 1
                    Case "N12"
                        i = 1
                    Case "N13"
                        i = 1
                    Case "N14"
                        i = 1
                    Case "N15"
                        i = 1
                    ' H codes form group 2. Of the scanned groups, only 0, 2, 3, 6, 7 and 8 keep
                    ' their counts through to pricing, and group 2 uses the DuctCode_H column.
                    Case "H0" '// N/H0
                        i = 2
                    Case "H1"
                        i = 2
                    Case "H2"
                        i = 2
                    Case "H3"
                        i = 2
                    Case "H4"
                        i = 2
                    Case "H5"
                        i = 2
                    Case "H6"
                        i = 2
                    Case "H7"
                        i = 2
                    Case "H8"
                        i = 2
                    Case "H9"
                        i = 2
                    Case "H10"
                        i = 2
                    Case "H11"
                        i = 2
                    Case "H12"
                        i = 2
                    Case "H13"
                        i = 2
                    Case "H14"
                        i = 2
                    Case "H15"
                        i = 2
                    ' Group 3 shares the DuctCode_F column with group 7. On the material 0 path, F
                    ' and F2 joints of one diameter can therefore resolve to the same part and
                    ' merge into one row.
                    Case "F0" '  '// N/F0
                        i = 3
                    Case "F1"
                        i = 3
                    Case "F3"
                        i = 3
                    Case "F2"
                        i = 7
                    Case "F4" '// N/F4
                        i = 3
                    Case "F5"
                        i = 3
                    Case "F6"
                        i = 3
                    Case "F7"
                        i = 3
                    Case "F8"
                        i = 3
                    Case "F9"
                        i = 3
                    Case "F10"
                        i = 3
                    Case "F11"
                        i = 3
                    Case "F12"
                        i = 3
                    Case "F13"
                        i = 3
                    Case "F14"
                        i = 3
                    Case "F15"
                        i = 3
                    ' S codes feed group 4, whose scanned counts give way to tblCon_S just as
                    ' group 1's give way to tblCon_N.
                    Case "S0" '  '// N/S0
                        i = 4
                    Case "S1"
                        i = 4
                    Case "S2" '  '// N/S2
                        i = 4
                    Case "S3"
                        i = 4
                    Case "S4"
                        i = 4
                    Case "S5"
                        i = 4
                    Case "S6"
                        i = 4
                    Case "S7"
                        i = 4
                    Case "S8"
                        i = 4
                    Case "S9"
                        i = 4
                    Case "S10"
                        i = 4
                    Case "S11"
                        i = 4
                    Case "S12"
                        i = 4
                    Case "S13"
                        i = 4
                    Case "S14"
                        i = 4
                    Case "S15"
                        i = 4
                    ' N2 is the only code mapped to group 5. Its scanned count gives way to
                    ' tblCon_N2, which SetDuctNeedLen fills from its needed lengths of kind N2.
                    Case "N2" '  '// N/N2
                        i = 5
                    ' D16 to D24 continue group 0; D25 starts group 8 below.
                    Case "D16" '  '// D/D16
                        i = 0
                    Case "D17"
                        i = 0
                    Case "D18"
                        i = 0
                    Case "D19"
                        i = 0
                    Case "D20"
                        i = 0
                    Case "D21"
                        i = 0
                    Case "D22"
                        i = 0
                    Case "D23"
                        i = 0
                    Case "D24"
                        i = 0
                    Case "D25"  '// D/D25
                        ' D25 to D30 form group 8, the one whose parts come from tbl_Tugite_PAC.
                        i = 8
                    Case "D26"
                        i = 8
                    Case "D27"
                        i = 8
                    Case "D28"
                        i = 8
                    Case "D29"
                        i = 8
                    Case "D30"
                        i = 8
                    ' N16 to N50 stay in group 1 with N0 to N15.
                    Case "N16" ' '// N/N16
                        i = 1
                    Case "N17"
                        i = 1
                    Case "N18"
                        i = 1
                    Case "N19"
                        i = 1
                    Case "N20"
                        i = 1
                    Case "N21"
                        i = 1
                    Case "N22"
                        i = 1
                    Case "N23"
                        i = 1
                    Case "N24"
                        i = 1
                    Case "N25"
                        i = 1
                    Case "N26"
                        i = 1
                    Case "N27"
                        i = 1
                    Case "N28"
                        i = 1
                    Case "N29"
                        i = 1
                    Case "N30"
                        i = 1
                    Case "N31"  '// N/N31
                        i = 1
                    Case "N32"   ' 追加
                        i = 1
                    Case "N33"  ' 追加
                        i = 1
                    Case "N34"  ' 追加
                        i = 1
                    Case "N35"  ' 追加
                        i = 1
                    Case "N36"  ' 追加
                        i = 1
                    Case "N37"  ' 追加
                        i = 1
                    Case "N38"  ' 追加
                        i = 1
                    Case "N39"  ' 追加
                        i = 1
                    Case "N40"  ' 追加
                        i = 1
                    Case "N41"  ' 追加
                        i = 1
                    Case "N42"  ' 追加
                        i = 1
                    Case "N43"  ' 追加
                        i = 1
                    Case "N44"  ' 追加
                        i = 1
                    Case "N45"  ' 追加
                        i = 1
                    Case "N46"  ' 追加
                        i = 1
                    Case "N47"  ' 追加
                        i = 1
                    Case "N48"  ' 追加
                        i = 1
                    Case "N49"  ' 追加
                        i = 1
                    Case "N50"  ' 追加
                        i = 1
                    ' H16 to H30 extend group 2. No case goes past H30, so H31 and above fall to
                    ' Case Else.
                    Case "H16" '// N/H16
                        i = 2
                    Case "H17"
                        i = 2
                    Case "H18"
                        i = 2
                    Case "H19"
                        i = 2
                    Case "H20"
                        i = 2
                    Case "H21"
                        i = 2
                    Case "H22"
                        i = 2
                    Case "H23"
                        i = 2
                    Case "H24"
                        i = 2
                    Case "H25"
                        i = 2
                    Case "H26"
                        i = 2
                    Case "H27"
                        i = 2
                    Case "H28"
                        i = 2
                    Case "H29"
                        i = 2
                    Case "H30"
                        i = 2

                    ' F16 to F30 extend group 3; F31 and above get no group.
                    Case "F16" ' /N/F16
                        i = 3
                    Case "F17"
                        i = 3
                    Case "F18"
                        i = 3
                    Case "F19"
                        i = 3
                    Case "F20"
                        i = 3
                    Case "F21"
                        i = 3
                    Case "F22"
                        i = 3
                    Case "F23"
                        i = 3
                    Case "F24"
                        i = 3
                    Case "F25"
                        i = 3
                    Case "F26"
                        i = 3
                    Case "F27"
                        i = 3
                    Case "F28"
                        i = 3
                    Case "F29"
                        i = 3
                    Case "F30"
                        i = 3
                    ' S16 to S30 extend group 4; S31 and above get no group.
                    Case "S16" '  '// N/S16
                        i = 4
                    Case "S17"
                        i = 4
                    Case "S18"
                        i = 4
                    Case "S19"
                        i = 4
                    Case "S20"
                        i = 4
                    Case "S21"
                        i = 4
                    Case "S22"
                        i = 4
                    Case "S23"
                        i = 4
                    Case "S24"
                        i = 4
                    Case "S25"
                        i = 4
                    Case "S26"
                        i = 4
                    Case "S27"
                        i = 4
                    Case "S28"
                        i = 4
                    Case "S29"
                        i = 4
                    Case "S30"
                        i = 4
                    Case Else
                        ' 11 lies outside every group index, and the check below skips the row.
                        i = 11
                End Select
                If i < 11 Then

                    ' Column 5 must hold one of 50, 75, 100, 125, 150, 200, 250 or 300. Any other
                    ' diameter drops the row without a message.
                    If CIntSafty(frmDuctMitu.flexDuctList(flCnt, 5)) = 50 Then
                        ' The whole row quantity is added. Two D1 rows at 50 holding 3 and 2 give
                        ' intT50(0) = 5, which the next loop turns into 4 joints.
                        intT50(i) = intT50(i) + f
                    ElseIf CIntSafty(frmDuctMitu.flexDuctList(flCnt, 5)) = 100 Then
                        intT100(i) = intT100(i) + f
                    ElseIf CIntSafty(frmDuctMitu.flexDuctList(flCnt, 5)) = 125 Then
                        intT125(i) = intT125(i) + f
                    ElseIf CIntSafty(frmDuctMitu.flexDuctList(flCnt, 5)) = 150 Then
                        intT150(i) = intT150(i) + f
                    ElseIf CIntSafty(frmDuctMitu.flexDuctList(flCnt, 5)) = 75 Then
                        intT75(i) = intT75(i) + f
                    ElseIf CIntSafty(frmDuctMitu.flexDuctList(flCnt, 5)) = 200 Then
                        intT200(i) = intT200(i) + f
                    ElseIf CIntSafty(frmDuctMitu.flexDuctList(flCnt, 5)) = 250 Then
                        intT250(i) = intT250(i) + f
                    ElseIf CIntSafty(frmDuctMitu.flexDuctList(flCnt, 5)) = 300 Then
                        intT300(i) = intT300(i) + f
                    End If
                End If
            End If

        Next flCnt

        ' A run of n pieces of one diameter in one group needs n - 1 joints between them, so each
        ' nonzero count loses one. Example: three D rows of diameter 100 with quantities 2, 1 and
        ' 1 give intT100(0) = 4, which becomes 3 joints. A count of 1 drops to 0 and later makes
        ' no row, and a zero count stays zero because of the > 0 check. Index 9 is not touched
        ' here and is still zero.
        For i = 0 To 8
            If intT50(i) > 0 Then
                intT50(i) = intT50(i) - 1
            End If
            If intT100(i) > 0 Then
                intT100(i) = intT100(i) - 1
            End If
            If intT125(i) > 0 Then
                intT125(i) = intT125(i) - 1
            End If
            If intT150(i) > 0 Then
                intT150(i) = intT150(i) - 1
            End If
            If intT75(i) > 0 Then
                intT75(i) = intT75(i) - 1
            End If
            If intT200(i) > 0 Then
                intT200(i) = intT200(i) - 1
            End If
            If intT250(i) > 0 Then
                intT250(i) = intT250(i) - 1
            End If
            If intT300(i) > 0 Then
                intT300(i) = intT300(i) - 1
            End If
        Next i

        '//後の丸め処理で追加される耐震継手を計算
        intT150(1) = tblCon_N(0)
        ' These lines and the one above overwrite groups 1, 4 and 5 rather than add to them.
        ' Whatever the scan and the minus-one step produced for N, S and N2 is thrown away and
        ' replaced by tblCon_N, tblCon_S and tblCon_N2. The tblCon index order is 0=150, 1=125,
        ' 2=100, 3=50, 4=75, 5=200, 6=250 and 7=300, so a new diameter needs its slot added in all
        ' three blocks.
        intT125(1) = tblCon_N(1)
        intT100(1) = tblCon_N(2)
        intT50(1) = tblCon_N(3)
        intT75(1) = tblCon_N(4)
        intT200(1) = tblCon_N(5)
        intT250(1) = tblCon_N(6)
        intT300(1) = tblCon_N(7)

        ' The tblCon values are assigned after the minus-one step, so they are taken as joint
        ' counts directly. Example: tblCon_S(2) = 4 makes intT100(4) equal 4 joints.
        intT150(4) = tblCon_S(0)
        intT125(4) = tblCon_S(1)
        intT100(4) = tblCon_S(2)
        intT50(4) = tblCon_S(3)
        intT75(4) = tblCon_S(4)
        intT200(4) = tblCon_S(5)
        intT250(4) = tblCon_S(6)
        intT300(4) = tblCon_S(7)


        ' Group 5 takes tblCon_N2 the same way. Example: tblCon_N2(3) = 1 sets intT50(5) to one
        ' joint of diameter 50.
        intT150(5) = tblCon_N2(0)
        intT125(5) = tblCon_N2(1)
        intT100(5) = tblCon_N2(2)
        intT50(5) = tblCon_N2(3)
        intT75(5) = tblCon_N2(4)
        intT200(5) = tblCon_N2(5)
        intT250(5) = tblCon_N2(6)
        intT300(5) = tblCon_N2(7)

        ' Index 9 collects the sum per diameter over groups 0 to 7, and it is what the OutIF1 path
        ' prices. Group 8 (intGrpNo_N2_PAC) is left out because it is priced from tbl_Tugite_PAC
        ' on its own. Example: intT100(0) = 3 and intT100(1) = 2 give intT100(9) = 5. This relies
        ' on index 9 having been reset to zero by the first loop.
        For i = 0 To 8
            ' The empty Then branch is what skips group 8; groups 0 to 7 fall to Else and are
            ' summed.
            If i = intGrpNo_N2_PAC Then
            Else
                If intT50(i) > 0 Then
                    ' Example: 4 joints at 50 in group 0 and 1 in group 6 give intT50(9) = 5,
                    ' which the material path prices as a single part.
                    intT50(9) = intT50(9) + intT50(i)
                End If
                If intT100(i) > 0 Then
                    intT100(9) = intT100(9) + intT100(i)
                End If
                If intT125(i) > 0 Then
                    intT125(9) = intT125(9) + intT125(i)
                End If
                If intT150(i) > 0 Then
                    intT150(9) = intT150(9) + intT150(i)
                End If
                If intT75(i) > 0 Then
                    intT75(9) = intT75(9) + intT75(i)
                End If
                If intT200(i) > 0 Then
                    intT200(9) = intT200(9) + intT200(i)
                End If
                If intT250(i) > 0 Then
                    intT250(9) = intT250(9) + intT250(i)
                End If
                If intT300(i) > 0 Then
                    intT300(9) = intT300(9) + intT300(i)
                End If
            End If
        Next

        Dim intZai As Short
        Dim intFYVB As Short

        Dim intCnt As Short
        Dim intPos As Short
        Dim flNewRow As Short
        ' strTugiteName holds the chosen part name and also serves as the found flag, empty
        ' meaning no match. intPressIni holds the GetTanka result, intPress the FYVB value for the
        ' retry, and DUCT the diameter of the current query.
        Dim strTugiteName As String
        Dim intPressIni As Integer
        Dim DUCT As Short
        Dim intPress As Short
        Dim strCode As String

        Dim strHinban As String
        Dim strGrpTugiteFlg As String

        ' strGrpTugiteFlg is pasted into every tbl_Tugite query as a column name ("AND <flag>=1"),
        ' so it has to name a column of that table. The group 1 row from the PES database is read
        ' first and serves as the default. For any other PlanGroupNo, that group's row from the SP
        ' database replaces it. Only the first row in RecNo order counts.
        strGrpTugiteFlg = ""
        gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate " & _
            " WHERE GroupNo=1 ORDER BY RecNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        ' HasRows guards the read. When there are rows, the loop takes the first one and leaves at
        ' once.
        If gdbRDMstHinAuto.HasRows = False Then
        Else
            Do Until gdbRDMstHinAuto.Read = False
                strGrpTugiteFlg = gdbRDMstHinAuto.Item("TugiteFlg").ToString
                Exit Do
            Loop
        End If
        gdbRDMstHinAuto.Close()

        '//グループ"1"以外はグループ№を特定
        If L_W.PlanGroupNo = 1 Then
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate " & _
                " WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
            ' If the plan's group has no rows, strGrpTugiteFlg keeps the group 1 value read above.
            If gdbRDMstHinAuto.HasRows = False Then
            Else
                Do Until gdbRDMstHinAuto.Read = False
                    strGrpTugiteFlg = gdbRDMstHinAuto.Item("TugiteFlg").ToString
                    Exit Do
                Loop
            End If
            gdbRDMstHinAuto.Close()
        End If


        ' These working values are reset here, and strTugiteName is reset again at the start of
        ' every diameter lookup, so no name carries from one lookup to the next.
        intZai = 0
        intFYVB = 0
        strTugiteName = ""
        flNewRow = 0
        intPressIni = 0
        DUCT = 0
        intPress = 0
        strCode = ""

        ' //TUGITE UNIT PRICE
        intZai = 0
        ' intPos is reassigned before every row write, in both the found and the appended case, so
        ' this starting value is never used for a write.
        intPos = 0


        ' intFYVB goes into the FYVB filter of the part queries; if no option is checked it stays
        ' 0. Option 2 (なし) adds no joint rows and goes straight to the amount calculation at the end.
        If frmDuctMitu.optFYVB_0.Checked = True Then intFYVB = 0
        If frmDuctMitu.optFYVB_1.Checked = True Then intFYVB = 1
        '//溶接の時、脚なしが無いので弄る
        If frmDuctMitu.optFYVB_2.Checked = True Then
            ' -1 is never written into a query because the jump that follows skips every lookup.
            ' The joint rows were already cut away at the start, so this choice leaves only duct
            ' rows, and OutIF2 finds no joint row to price.
            intFYVB = -1
            GoTo OutIF2
        End If


        ' intZai is the branch key below, and on the total path it is also the value matched
        ' against Zaisitu. The values are 0, 3 and 2 in option order, not 0, 1 and 2. If no option
        ' is checked it stays 0.
        If frmDuctMitu.optZai_0.Checked = True Then intZai = 0 '//M1
        If frmDuctMitu.optZai_1.Checked = True Then intZai = 3 '//M2
        If frmDuctMitu.optZai_2.Checked = True Then intZai = 2 '//P

        ' intCnt is used only as the row counter in the amount loop at OutIF2.
        intCnt = 0
        ' Material 0 takes the per-group path at the For loop below, where each group looks up its
        ' own part through its DuctCode column, so different groups can end up with different
        ' parts. Materials 2 and 3 jump to OutIF1 and price only the totals in index 9, matched by
        ' Zaisitu with no duct-code filter. The per-group path ends with GoTo OutIF2, so the two
        ' paths never both run.
        Select Case intZai
            '//Planningと下二つのところを注意！H1008
            Case 0 '//M1
            ' Both values take the total path, and the value itself is passed as Zaisitu, so 3
            ' picks parts marked 3 and 2 picks parts marked 2.
            Case 2, 3 '//PV,M2
                GoTo OutIF1
            Case Else
                GoTo OutIF2
        End Select


        ' strCode names the tbl_Tugite column that has to be 1 for a part to fit the group. Group
        ' 5 shares the N column, groups 6 and 8 share D, and group 7 shares F. Group 8 always
        ' queries tbl_Tugite_PAC, so its strCode is never used.
        For i = 0 To 8
            Select Case i
                Case 0
                    strCode = "DuctCode_D"
                Case 1
                    strCode = "DuctCode_N"
                Case 2
                    strCode = "DuctCode_H"
                Case 3
                    strCode = "DuctCode_F"
                Case 4
                    strCode = "DuctCode_S"
                Case 5
                    strCode = "DuctCode_N"
                Case 6
                    strCode = "DuctCode_D"
                Case 7
                    strCode = "DuctCode_F"
                Case 8
                    strCode = "DuctCode_D"
            End Select

            ' Every diameter block below follows the same steps: a first query, a retry with the
            ' other FYVB, then adding or merging a row and setting its columns. Only DUCT, the T
            ' code, the label and the count array differ. Example for 50 in group 0 with intFYVB =
            ' 1: the query asks for duct=50, DuctCode_D=1, FYVB=1 and the group flag set to 1.
            If intT50(i) > 0 Then '//50径
                strTugiteName = "" : DUCT = 50
                ' Group 8 filters on diameter alone; FYVB, duct code and the group flag play no
                ' part.
                If i = intGrpNo_N2_PAC Then
                    ' The PAC query filters on diameter alone, so the first PN_Tugite at that size
                    ' serves every group 8 count of that diameter.
                    gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                                  "WHERE duct=" & DUCT & " Order by PN_Tugite"
                Else
                    gcmdMst.CommandText = "select * from tbl_Tugite " & _
                    "WHERE duct=" & DUCT & " AND " & strCode & "=1 AND FYVB=" & intFYVB & " AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
                End If

                ' Only the first row in PN_Tugite order is used, so when several parts fit, the
                ' lowest name wins.
                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    strTugiteName = gdbRDMst.Item("PN_Tugite").ToString

                    Exit Do
                Loop
                gdbRDMst.Close()

                ' When nothing matched the chosen FYVB, the query is repeated with the other
                ' value, 0 becoming 1 and 1 becoming 0. For group 8 the retry is the same query
                ' and gives the same result. If the retry also finds nothing, strTugiteName stays
                ' empty and this diameter gets no row.
                If strTugiteName = "" Then

                    ' intPress holds the FYVB value for the retry; intFYVB is 0 or 1 on this path,
                    ' so the retry always asks for the other one.
                    If intFYVB = 0 Then
                        intPress = 1
                    Else
                        intPress = 0
                    End If

                    If i = intGrpNo_N2_PAC Then
                        gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                                  "WHERE duct=" & DUCT & " Order by PN_Tugite"
                    Else
                        gcmdMst.CommandText = "select * from tbl_Tugite " & _
                        "WHERE duct=" & DUCT & " AND " & strCode & "=1 AND FYVB=" & intPress & " AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
                    End If

                    ' The first reader is closed before this call, so only one reader from gcmdMst
                    ' is open at a time.
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        strTugiteName = gdbRDMst.Item("PN_Tugite").ToString

                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If
                '// 20140224 追加
                If strTugiteName <> "" Then
                    ' The search for the part name in column 1 starts at row 1, so it covers the
                    ' duct rows as well as the joint rows added earlier in this call. When two
                    ' groups or two paths resolve to the same part, their counts land in one row.
                    flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                    ' FindRow gives -1 when no row from 1 down holds the name in column 1, and
                    ' that case appends a row; any other result reuses the row found.
                    If flNewRow > -1 Then
                        intPos = flNewRow
                    Else
                        '// 無ければ最終行に加算
                        frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                        intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                    End If
                    ' Column 0 takes a code per diameter: T0 for 50, T1 for 100, T2 for 125, T3
                    ' for 150, T4 for 75, T5 for 200, T6 for 250 and T7 for 300. The same mapping
                    ' is used on every path.
                    frmDuctMitu.flexDuctList.Item(intPos, 0) = "T0"
                    frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                    ' Column 2 gets a fixed label naming the diameter; a merged row has its label
                    ' written again with the same text.
                    frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ50用)"
                    ' A positive GetTanka result is stored as the price. Zero is stored only when
                    ' gintTanka3_NG = 1, and any other result leaves column 3 as it was, which is
                    ' empty on a newly added row. Column 3 is the factor for both amount columns
                    ' at the end.
                    intPressIni = GetTanka(strTugiteName)
                    If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                    If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                    ' Joint rows get 0 in column 4, and column 5 gets the diameter the part was
                    ' chosen for.
                    frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                    frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT
                    '*** 20131105 改良
                    frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT50(i)
                    ' Columns 6 and 10 are both added to rather than set, so merged rows
                    ' accumulate. Example: a row already holding 3 that receives 2 more shows 5 in
                    ' both columns.
                    frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT50(i)
                End If
            End If

            ' Diameter 100, coded T1. Example: intT100(3) = 2 with intFYVB = 0 asks for duct=100,
            ' DuctCode_F=1, FYVB=0; if that finds nothing the retry asks for FYVB=1, and a part
            ' already on the grid gains 2 in columns 6 and 10.
            If intT100(i) > 0 Then '//100径
                strTugiteName = "" : DUCT = 100

                If i = intGrpNo_N2_PAC Then
                    gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                                  "WHERE duct=" & DUCT & " Order by PN_Tugite"
                Else
                    gcmdMst.CommandText = "select * from tbl_Tugite " & _
                    "WHERE duct=" & DUCT & " AND " & strCode & "=1 AND FYVB=" & intFYVB & " AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
                End If


                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                    Exit Do
                Loop
                gdbRDMst.Close()

                If strTugiteName = "" Then
                    '’/# 2008.06.27 追加 - Start
                    If intFYVB = 0 Then
                        intPress = 1
                    Else
                        intPress = 0
                    End If

                    If i = intGrpNo_N2_PAC Then
                        gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                                  "WHERE duct=" & DUCT & " Order by PN_Tugite"
                    Else
                        gcmdMst.CommandText = "select * from tbl_Tugite " & _
                        "WHERE duct=" & DUCT & " AND " & strCode & "=1 AND FYVB=" & intPress & " AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
                    End If

                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If
                '’/# 2008.06.27 追加 - End
                '// 20140224 追加
                If strTugiteName <> "" Then
                    flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                    If flNewRow > -1 Then
                        intPos = flNewRow
                    Else
                        '// 無ければ最終行に加算
                        frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                        intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                    End If
                    frmDuctMitu.flexDuctList.Item(intPos, 0) = "T1"
                    frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                    frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ100用)"
                    ' GetTanka is called again even when the row already exists, so a later
                    ' positive price overwrites the price an earlier group set on a merged row.
                    intPressIni = GetTanka(strTugiteName)
                    If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                    If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                    frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                    frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT
                    ' Example: intT100(0) = 3 on a newly appended row leaves 3 in columns 6 and
                    ' 10; OutIF2 later fills columns 7 and 11 from them.
                    frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT100(i)
                    frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT100(i)
                End If
            End If

            ' Diameter 125, coded T2. Its counts come from intT125, which the scan fills only for
            ' rows whose column 5 converts to 125.
            If intT125(i) > 0 Then
                strTugiteName = "" : DUCT = 125
                If i = intGrpNo_N2_PAC Then
                    gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                                  "WHERE duct=" & DUCT & " Order by PN_Tugite"
                Else
                    gcmdMst.CommandText = "select * from tbl_Tugite " & _
                    "WHERE duct=" & DUCT & " AND " & strCode & "=1 AND FYVB=" & intFYVB & " AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
                End If

                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                    Exit Do
                Loop
                gdbRDMst.Close()

                If strTugiteName = "" Then
                    '’/# 2008.06.27 追加 - Start
                    If intFYVB = 0 Then
                        intPress = 1
                    Else
                        intPress = 0
                    End If

                    If i = intGrpNo_N2_PAC Then
                        gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                                  "WHERE duct=" & DUCT & " Order by PN_Tugite"
                    Else
                        gcmdMst.CommandText = "select * from tbl_Tugite " & _
                    "WHERE duct=" & DUCT & " AND " & strCode & "=1 AND FYVB=" & intPress & " AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
                    End If

                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If
                '’/# 2008.06.27 追加 - End
                '// 20140224 追加
                If strTugiteName <> "" Then
                    flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                    If flNewRow > -1 Then
                        intPos = flNewRow
                    Else
                        '// 無ければ最終行に加算
                        frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                        intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                    End If
                    frmDuctMitu.flexDuctList.Item(intPos, 0) = "T2"
                    frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                    frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ125用)"
                    intPressIni = GetTanka(strTugiteName)
                    If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                    If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                    frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                    frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT
                    '*** 20131105 改良
                    frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT125(i)
                    frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT125(i)
                End If
            End If

            ' Diameter 150, coded T3. On this path, group 8 at 150 gets its PAC part inside the
            ' loop, so the separate group 8 pricing after OutIF1 never runs for material 0.
            If intT150(i) > 0 Then
                strTugiteName = "" : DUCT = 150

                If i = intGrpNo_N2_PAC Then
                    gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                                  "WHERE duct=" & DUCT & " Order by PN_Tugite"
                Else
                    gcmdMst.CommandText = "select * from tbl_Tugite " & _
                    "WHERE duct=" & DUCT & " AND " & strCode & "=1 AND FYVB=" & intFYVB & " AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
                End If

                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                    Exit Do
                Loop
                gdbRDMst.Close()

                If strTugiteName = "" Then
                    '’/# 2008.06.27 追加 - Start
                    If intFYVB = 0 Then
                        intPress = 1
                    Else
                        intPress = 0
                    End If

                    If i = intGrpNo_N2_PAC Then
                        gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                                  "WHERE duct=" & DUCT & " Order by PN_Tugite"
                    Else
                        gcmdMst.CommandText = "select * from tbl_Tugite " & _
                    "WHERE duct=" & DUCT & " AND " & strCode & "=1 AND FYVB=" & intPress & " AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
                    End If

                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If
                '’/# 2008.06.27 追加 - End

                '// 20140224 追加
                If strTugiteName <> "" Then
                    flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                    If flNewRow > -1 Then
                        intPos = flNewRow
                    Else
                        '// 無ければ最終行に加算
                        frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                        intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                    End If
                    frmDuctMitu.flexDuctList.Item(intPos, 0) = "T3"
                    frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                    frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ150用)"
                    intPressIni = GetTanka(strTugiteName)
                    If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                    If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                    frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                    frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT
                    frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT150(i)
                    frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT150(i)
                End If

            End If

            ' Diameter 75, coded T4. Unlike the total path, this block writes the tbl_Tugite part
            ' name as found, with no tblHinHood lookup.
            If intT75(i) > 0 Then
                strTugiteName = "" : DUCT = 75
                If i = intGrpNo_N2_PAC Then
                    gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                                  "WHERE duct=" & DUCT & " Order by PN_Tugite"
                Else
                    gcmdMst.CommandText = "select * from tbl_Tugite " & _
                    "WHERE duct=" & DUCT & " AND " & strCode & "=1 AND FYVB=" & intFYVB & " AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
                End If

                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                    Exit Do
                Loop
                gdbRDMst.Close()

                If strTugiteName = "" Then
                    '’/# 2008.06.27 追加 - Start
                    If intFYVB = 0 Then
                        intPress = 1
                    Else
                        intPress = 0
                    End If

                    If i = intGrpNo_N2_PAC Then
                        gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                                  "WHERE duct=" & DUCT & " Order by PN_Tugite"
                    Else
                        gcmdMst.CommandText = "select * from tbl_Tugite " & _
                    "WHERE duct=" & DUCT & " AND " & strCode & "=1 AND FYVB=" & intPress & " AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
                    End If

                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If
                '’/# 2008.06.27 追加 - End

                If strTugiteName <> "" Then
                    '// 20140224 追加
                    flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                    If flNewRow > -1 Then
                        intPos = flNewRow
                    Else
                        '// 無ければ最終行に加算
                        frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                        intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                    End If
                    frmDuctMitu.flexDuctList.Item(intPos, 0) = "T4"
                    frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                    frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ75用)"
                    intPressIni = GetTanka(strTugiteName)
                    If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                    If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                    frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                    frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT
                    '*** 20131105 改良
                    frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT75(i)
                    frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT75(i)
                End If
            End If

            ' Diameter 200, coded T5. Example: intT200(6) = 1 from D2 pieces asks for
            ' DuctCode_D=1, the same column group 0 uses, so both can land on one row.
            If intT200(i) > 0 Then
                strTugiteName = "" : DUCT = 200
                If i = intGrpNo_N2_PAC Then
                    gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                                  "WHERE duct=" & DUCT & " Order by PN_Tugite"
                Else
                    gcmdMst.CommandText = "select * from tbl_Tugite " & _
                    "WHERE duct=" & DUCT & " AND " & strCode & "=1 AND FYVB=" & intFYVB & " AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
                End If

                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                    Exit Do
                Loop
                gdbRDMst.Close()

                If strTugiteName = "" Then
                    '’/# 2008.06.27 追加 - Start
                    If intFYVB = 0 Then
                        intPress = 1
                    Else
                        intPress = 0
                    End If

                    If i = intGrpNo_N2_PAC Then
                        gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                                  "WHERE duct=" & DUCT & " Order by PN_Tugite"
                    Else
                        gcmdMst.CommandText = "select * from tbl_Tugite " & _
                    "WHERE duct=" & DUCT & " AND " & strCode & "=1 AND FYVB=" & intPress & " AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
                    End If

                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If
                '’/# 2008.06.27 追加 - End
                If strTugiteName <> "" Then
                    '// 20140224 追加
                    flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                    If flNewRow > -1 Then
                        intPos = flNewRow
                    Else
                        '// 無ければ最終行に加算
                        frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                        intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                    End If
                    frmDuctMitu.flexDuctList.Item(intPos, 0) = "T5"
                    frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                    frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ200用)"
                    intPressIni = GetTanka(strTugiteName)
                    If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                    If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                    frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                    frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT
                    '*** 20131105 改良
                    frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT200(i)
                    frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT200(i)
                End If
            End If

            ' Diameter 250, coded T6. On this path, group 8 gets PAC parts at all eight diameters,
            ' 250 included.
            If intT250(i) > 0 Then
                strTugiteName = "" : DUCT = 250
                If i = intGrpNo_N2_PAC Then
                    gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                                  "WHERE duct=" & DUCT & " Order by PN_Tugite"
                Else
                    gcmdMst.CommandText = "select * from tbl_Tugite " & _
                    "WHERE duct=" & DUCT & " AND " & strCode & "=1 AND FYVB=" & intFYVB & " AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
                End If

                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                    Exit Do
                Loop
                gdbRDMst.Close()

                If strTugiteName = "" Then
                    '’/# 2008.06.27 追加 - Start
                    If intFYVB = 0 Then
                        intPress = 1
                    Else
                        intPress = 0
                    End If

                    If i = intGrpNo_N2_PAC Then
                        gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                                  "WHERE duct=" & DUCT & " Order by PN_Tugite"
                    Else
                        gcmdMst.CommandText = "select * from tbl_Tugite " & _
                    "WHERE duct=" & DUCT & " AND " & strCode & "=1 AND FYVB=" & intPress & " AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
                    End If

                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If
                '’/# 2008.06.27 追加 - End
                If strTugiteName <> "" Then
                    '// 20140224 追加
                    flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                    If flNewRow > -1 Then
                        intPos = flNewRow
                    Else
                        '// 無ければ最終行に加算
                        frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                        intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                    End If
                    frmDuctMitu.flexDuctList.Item(intPos, 0) = "T6"
                    frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                    frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ250用)"
                    intPressIni = GetTanka(strTugiteName)
                    If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                    If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                    frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                    frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT
                    '*** 20131105 改良
                    frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT250(i)
                    frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT250(i)
                End If
            End If

            ' Diameter 300, coded T7, is the last block; after it the loop moves on to the next
            ' group and repeats all eight diameters.
            If intT300(i) > 0 Then
                strTugiteName = "" : DUCT = 300
                If i = intGrpNo_N2_PAC Then
                    gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                                  "WHERE duct=" & DUCT & " Order by PN_Tugite"
                Else
                    gcmdMst.CommandText = "select * from tbl_Tugite " & _
                    "WHERE duct=" & DUCT & " AND " & strCode & "=1 AND FYVB=" & intFYVB & " AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
                End If
                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                    Exit Do
                Loop
                gdbRDMst.Close()

                If strTugiteName = "" Then
                    '’/# 2008.06.27 追加 - Start
                    If intFYVB = 0 Then
                        intPress = 1
                    Else
                        intPress = 0
                    End If

                    If i = intGrpNo_N2_PAC Then
                        gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                                  "WHERE duct=" & DUCT & " Order by PN_Tugite"
                    Else
                        gcmdMst.CommandText = "select * from tbl_Tugite " & _
                       "WHERE duct=" & DUCT & " AND " & strCode & "=1 AND FYVB=" & intPress & " AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
                    End If
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If
                '’/# 2008.06.27 追加 - End
                If strTugiteName <> "" Then
                    '// 20140224 追加
                    flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                    If flNewRow > -1 Then
                        intPos = flNewRow
                    Else
                        '// 無ければ最終行に加算
                        frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                        intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                    End If
                    frmDuctMitu.flexDuctList.Item(intPos, 0) = "T7"
                    frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                    frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ300用)"
                    intPressIni = GetTanka(strTugiteName)
                    If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                    If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                    frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                    frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT
                    '*** 20131105 改良
                    frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT300(i)
                    frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT300(i)
                End If
            End If

        Next i
        ' Skipping OutIF1 keeps material 0 from pricing the totals in index 9 a second time.
        GoTo OutIF2


' Reached only by the jump for materials 2 and 3. It prices the index 9 totals at all eight
' diameters, then group 8 at 150 and 200, and falls through into OutIF2.
OutIF1:


        '//合計 - BEGIN
        If intT50(9) > 0 Then '//50径
            ' Example: intT50(9) = 4 with intZai = 3 and intFYVB = 0 asks for duct=50, Zaisitu=3,
            ' FYVB=0, NonDuctCode=1 and the group flag; the part found gets a T0 row with 4 added.
            strTugiteName = "" : DUCT = 50
            ' On the total path the part is chosen by material through Zaisitu and must have
            ' NonDuctCode=1. No group duct code is involved, so one part covers the summed count
            ' of groups 0 to 7.
            gcmdMst.CommandText = "select * from tbl_Tugite " & _
                                  "WHERE duct=" & DUCT & " AND Zaisitu=" & intZai & " AND FYVB=" & intFYVB & " AND NonDuctCode=1 AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"


            gdbRDMst = gcmdMst.ExecuteReader
            Do Until gdbRDMst.Read = False
                strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                Exit Do
            Loop
            gdbRDMst.Close()

            ' Same fallback as on the per-group path: retry with the other FYVB value, and add no
            ' row if that also finds nothing.
            If strTugiteName = "" Then

                If intFYVB = 0 Then
                    intPress = 1
                Else
                    intPress = 0
                End If

                gcmdMst.CommandText = "select * from tbl_Tugite " & _
                                      "WHERE duct=" & DUCT & " AND Zaisitu=" & intZai & " AND FYVB=" & intPress & " AND NonDuctCode=1 AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"

                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                    Exit Do
                Loop
                gdbRDMst.Close()
            End If

            ' As on the per-group path, the name is searched from row 1, so a total merges into
            ' any row that already holds the same part.
            If strTugiteName <> "" Then

                '// 20140224 追加
                flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                If flNewRow > -1 Then
                    intPos = flNewRow
                Else
                    '// 無ければ最終行に加算
                    frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                    intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                End If
                frmDuctMitu.flexDuctList.Item(intPos, 0) = "T0"
                frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ50用)"
                intPressIni = GetTanka(strTugiteName)
                If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT
                '*** 20131105 改良
                frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT50(9)
                frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT50(9)
            End If
        End If

        ' The total at 100 uses the same query and fallback; the summed count from groups 0 to 7
        ' goes onto one T1 row.
        If intT100(9) > 0 Then '//100径
            strTugiteName = "" : DUCT = 100
            gcmdMst.CommandText = "select * from tbl_Tugite " & _
                                  "WHERE duct=" & DUCT & " AND Zaisitu=" & intZai & " AND FYVB=" & intFYVB & " AND NonDuctCode=1 AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
            gdbRDMst = gcmdMst.ExecuteReader
            Do Until gdbRDMst.Read = False
                strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                Exit Do
            Loop
            gdbRDMst.Close()

            If strTugiteName = "" Then
                '’/# 2008.06.27 追加 - Start
                If intFYVB = 0 Then
                    intPress = 1
                Else
                    intPress = 0
                End If

                gcmdMst.CommandText = "select * from tbl_Tugite " & _
                                      "WHERE duct=" & DUCT & " AND Zaisitu=" & intZai & " AND FYVB=" & intPress & " AND NonDuctCode=1 AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"

                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                    Exit Do
                Loop
                gdbRDMst.Close()
            End If
            '’/# 2008.06.27 追加 - End
            If strTugiteName <> "" Then
                '// 20140224 追加
                flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                If flNewRow > -1 Then
                    intPos = flNewRow
                Else
                    '// 無ければ最終行に加算
                    frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                    intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                End If
                frmDuctMitu.flexDuctList.Item(intPos, 0) = "T1"
                frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ100用)"
                intPressIni = GetTanka(strTugiteName)
                If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT
                '*** 20131105 改良
                frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT100(9)
                frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT100(9)
            End If
        End If

        ' The total at 125 goes onto one T2 row. Example: intT125(9) = 6 with no part for the
        ' chosen FYVB but one for the other adds 6 under that other part's name.
        If intT125(9) > 0 Then '//125径
            strTugiteName = "" : DUCT = 125
            gcmdMst.CommandText = "select * from tbl_Tugite " & _
                                  "WHERE duct=" & DUCT & " AND Zaisitu=" & intZai & " AND FYVB=" & intFYVB & " AND NonDuctCode=1 AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"

            gdbRDMst = gcmdMst.ExecuteReader
            Do Until gdbRDMst.Read = False
                strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                Exit Do
            Loop
            gdbRDMst.Close()

            If strTugiteName = "" Then
                '’/# 2008.06.27 追加 - Start
                If intFYVB = 0 Then
                    intPress = 1
                Else
                    intPress = 0
                End If

                gcmdMst.CommandText = "select * from tbl_Tugite " & _
                                      "WHERE duct=" & DUCT & " AND Zaisitu=" & intZai & " AND FYVB=" & intPress & " AND NonDuctCode=1 AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"

                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                    Exit Do
                Loop
                gdbRDMst.Close()
            End If
            '’/# 2008.06.27 追加 - End
            If strTugiteName <> "" Then
                '// 20140224 追加
                flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                If flNewRow > -1 Then
                    intPos = flNewRow
                Else
                    '// 無ければ最終行に加算
                    frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                    intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                End If
                frmDuctMitu.flexDuctList.Item(intPos, 0) = "T2"
                frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ125用)"
                intPressIni = GetTanka(strTugiteName)
                If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT
                '*** 20131105 改良
                frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT125(9)
                frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT125(9)
            End If
        End If

        ' The total at 150 leaves out group 8, which gets its own T3 row, or a merge into this
        ' one, further down.
        If intT150(9) > 0 Then '//150径
            strTugiteName = "" : DUCT = 150
            gcmdMst.CommandText = "select * from tbl_Tugite " & _
                                  "WHERE duct=" & DUCT & " AND Zaisitu=" & intZai & " AND FYVB=" & intFYVB & " AND NonDuctCode=1 AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
            gdbRDMst = gcmdMst.ExecuteReader
            Do Until gdbRDMst.Read = False
                strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                Exit Do
            Loop
            gdbRDMst.Close()

            If strTugiteName = "" Then
                '’/# 2008.06.27 追加 - Start
                If intFYVB = 0 Then
                    intPress = 1
                Else
                    intPress = 0
                End If

                gcmdMst.CommandText = "select * from tbl_Tugite " & _
                                      "WHERE duct=" & DUCT & " AND Zaisitu=" & intZai & " AND FYVB=" & intPress & " AND NonDuctCode=1 AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"

                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                    Exit Do
                Loop
                gdbRDMst.Close()
            End If
            '’/# 2008.06.27 追加 - End
            If strTugiteName <> "" Then
                '// 20140224 追加
                flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                If flNewRow > -1 Then
                    intPos = flNewRow
                Else
                    '// 無ければ最終行に加算
                    frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                    intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                End If
                frmDuctMitu.flexDuctList.Item(intPos, 0) = "T3"
                frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ150用)"
                intPressIni = GetTanka(strTugiteName)
                If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT
                '*** 20131105 改良
                frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT150(9)
                frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT150(9)
            End If
        End If

        ' At 75 the total path adds a tblHinHood step between the part lookup and the row write,
        ' which can change the name that is written.
        If intT75(9) > 0 Then '//75径
            strTugiteName = "" : DUCT = 75
            gcmdMst.CommandText = "select * from tbl_Tugite " & _
                                  "WHERE duct=" & DUCT & " AND Zaisitu=" & intZai & " AND FYVB=" & intFYVB & " AND NonDuctCode=1 AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
            gdbRDMst = gcmdMst.ExecuteReader
            Do Until gdbRDMst.Read = False
                strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                Exit Do
            Loop
            gdbRDMst.Close()

            If strTugiteName = "" Then
                '’/# 2008.06.27 追加 - Start
                If intFYVB = 0 Then
                    intPress = 1
                Else
                    intPress = 0
                End If

                gcmdMst.CommandText = "select * from tbl_Tugite " & _
                                      "WHERE duct=" & DUCT & " AND Zaisitu=" & intZai & " AND FYVB=" & intPress & " AND NonDuctCode=1 AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"

                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                    Exit Do
                Loop
                gdbRDMst.Close()
            End If
            '’/# 2008.06.27 追加 - End

            If L_W.PlanGroupNo = 1 Then
                ' The connection is picked by PlanGroupNo here, just as for the group flag,
                ' because it was left pointing at the SP database earlier.
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If

            ' Only the 75 diameter on the total path goes through tblHinHood, looked up by the
            ' tbl_Tugite part name. The per-group path never makes this substitution.
            gcmdMstHinAuto.CommandText = "select * from tblHinHood " & _
                                         "WHERE FY_Hinban=?"
            ' With mintFDType = 1 only rows whose FY_Hinban_FD is not null match. For any other
            ' mintFDType a matching row is read but nothing from it is used.
            If mintFDType = 1 Then gcmdMstHinAuto.CommandText = gcmdMstHinAuto.CommandText & " and FY_Hinban_FD IS NOT NULL"
            ' Parameters are cleared before and after the query, so nothing left on the shared
            ' command is sent with this query or with the next one.
            gcmdMstHinAuto.Parameters.Clear()
            ' The query runs even when no part was found and the name is empty; that empty name
            ' then skips the row write below.
            gcmdMstHinAuto.Parameters.AddWithValue("@FY_Hinban", strTugiteName)
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
            gcmdMstHinAuto.Parameters.Clear()
            ' Reading only when HasRows is True means a part with no tblHinHood row keeps its
            ' tbl_Tugite name.
            If gdbRDMstHinAuto.HasRows = True Then
                gdbRDMstHinAuto.Read()
                ' With mintFDType = 1 and a non-blank FY_Hinban_FD, that number replaces the part
                ' name, and FindRow and GetTanka below then work on the replacement.
                If mintFDType = 1 Then
                    strHinban = gdbRDMstHinAuto.Item("FY_Hinban_FD").ToString
                    If Trim(strHinban) <> "" Then strTugiteName = strHinban
                End If
            End If
            gdbRDMstHinAuto.Close()

            If strTugiteName <> "" Then
                '// 20140224 追加
                flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                If flNewRow > -1 Then
                    intPos = flNewRow
                Else
                    '// 無ければ最終行に加算
                    frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                    intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                End If
                frmDuctMitu.flexDuctList.Item(intPos, 0) = "T4"
                frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ75用)"
                intPressIni = GetTanka(strTugiteName)
                If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT
                '*** 20131105 改良
                frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT75(9)
                frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT75(9)
            End If
        End If

        ' The total at 200 goes onto a T5 row; if group 8 also has a count at 200 and its PAC part
        ' has the same name, the block further down adds to this row.
        If intT200(9) > 0 Then '//200径
            strTugiteName = "" : DUCT = 200
            gcmdMst.CommandText = "select * from tbl_Tugite " & _
                                  "WHERE duct=" & DUCT & " AND Zaisitu=" & intZai & " AND FYVB=" & intFYVB & " AND NonDuctCode=1 AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
            gdbRDMst = gcmdMst.ExecuteReader
            Do Until gdbRDMst.Read = False
                strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                Exit Do
            Loop
            gdbRDMst.Close()

            If strTugiteName = "" Then
                '’/# 2008.06.27 追加 - Start
                If intFYVB = 0 Then
                    intPress = 1
                Else
                    intPress = 0
                End If

                gcmdMst.CommandText = "select * from tbl_Tugite " & _
                                      "WHERE duct=" & DUCT & " AND Zaisitu=" & intZai & " AND FYVB=" & intPress & " AND NonDuctCode=1 AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"

                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                    Exit Do
                Loop
                gdbRDMst.Close()
            End If
            '’/# 2008.06.27 追加 - End
            If strTugiteName <> "" Then
                '// 20140224 追加
                flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                If flNewRow > -1 Then
                    intPos = flNewRow
                Else
                    '// 無ければ最終行に加算
                    frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                    intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                End If
                frmDuctMitu.flexDuctList.Item(intPos, 0) = "T5"
                frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ200用)"
                intPressIni = GetTanka(strTugiteName)
                If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT
                '*** 20131105 改良
                frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT200(9)
                frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT200(9)
            End If
        End If

        ' The total at 250 goes onto a T6 row. No group 8 pricing follows on this path for 250, so
        ' only groups 0 to 7 are counted here.
        If intT250(9) > 0 Then '//250径
            strTugiteName = "" : DUCT = 250
            gcmdMst.CommandText = "select * from tbl_Tugite " & _
                                  "WHERE duct=" & DUCT & " AND Zaisitu=" & intZai & " AND FYVB=" & intFYVB & " AND NonDuctCode=1 AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"
            gdbRDMst = gcmdMst.ExecuteReader
            Do Until gdbRDMst.Read = False
                strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                Exit Do
            Loop
            gdbRDMst.Close()

            If strTugiteName = "" Then
                '’/# 2008.06.27 追加 - Start
                If intFYVB = 0 Then
                    intPress = 1
                Else
                    intPress = 0
                End If

                gcmdMst.CommandText = "select * from tbl_Tugite " & _
                                      "WHERE duct=" & DUCT & " AND Zaisitu=" & intZai & " AND FYVB=" & intPress & " AND NonDuctCode=1 AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"

                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                    Exit Do
                Loop
                gdbRDMst.Close()
            End If
            '’/# 2008.06.27 追加 - End
            If strTugiteName <> "" Then
                '// 20140224 追加
                flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                If flNewRow > -1 Then
                    intPos = flNewRow
                Else
                    '// 無ければ最終行に加算
                    frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                    intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                End If
                frmDuctMitu.flexDuctList.Item(intPos, 0) = "T6"
                frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ250用)"
                intPressIni = GetTanka(strTugiteName)
                If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT
                '*** 20131105 改良
                frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT250(9)
                frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT250(9)
            End If
        End If

        ' The total at 300 is the last material lookup; the group 8 pricing comes next.
        If intT300(9) > 0 Then '//300径
            strTugiteName = "" : DUCT = 300
            gcmdMst.CommandText = "select * from tbl_Tugite " & _
                                  "WHERE duct=" & DUCT & " AND Zaisitu=" & intZai & " AND FYVB=" & intFYVB & " AND NonDuctCode=1 AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"

            gdbRDMst = gcmdMst.ExecuteReader
            Do Until gdbRDMst.Read = False
                strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                Exit Do
            Loop
            gdbRDMst.Close()

            If strTugiteName = "" Then
                '’/# 2008.06.27 追加 - Start
                If intFYVB = 0 Then
                    intPress = 1
                Else
                    intPress = 0
                End If

                gcmdMst.CommandText = "select * from tbl_Tugite " & _
                                      "WHERE duct=" & DUCT & " AND Zaisitu=" & intZai & " AND FYVB=" & intPress & " AND NonDuctCode=1 AND " + strGrpTugiteFlg + "=1 Order by PN_Tugite"

                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                    Exit Do
                Loop
                gdbRDMst.Close()
            End If
            If strTugiteName <> "" Then
                '// 20140224 追加
                flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                If flNewRow > -1 Then
                    intPos = flNewRow
                Else
                    '// 無ければ最終行に加算
                    frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                    intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                End If
                frmDuctMitu.flexDuctList.Item(intPos, 0) = "T7"
                frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ300用)"
                intPressIni = GetTanka(strTugiteName)
                If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT
                '*** 20131105 改良
                frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT300(9)
                frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT300(9)
            End If
        End If

        ' On the total path, group 8 is priced separately and only at 150 and 200. Counts of group
        ' 8 at other diameters get no row on this path. The part comes from tbl_Tugite_PAC by
        ' diameter alone, with no fallback query.
        If intT150(intGrpNo_N2_PAC) > 0 Then '//150径
            strTugiteName = "" : DUCT = 150
            gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                          "WHERE duct=" & DUCT & " Order by PN_Tugite"
            gdbRDMst = gcmdMst.ExecuteReader
            Do Until gdbRDMst.Read = False
                strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                Exit Do
            Loop
            gdbRDMst.Close()

            If strTugiteName <> "" Then
                '// 20140224 追加
                flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                If flNewRow > -1 Then
                    intPos = flNewRow
                Else
                    '// 無ければ最終行に加算
                    frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                    intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                End If
                ' The PAC part uses the same T3 code as the other 150 joints. If its name equals a
                ' part already added, its count merges into that row.
                frmDuctMitu.flexDuctList.Item(intPos, 0) = "T3"
                frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ150用)"
                intPressIni = GetTanka(strTugiteName)
                If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT

                '*** 20131105 改良
                frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT150(intGrpNo_N2_PAC)
                ' Group 8 counts at 150 are never in intT150(9), so they are added here once. If
                ' the PAC part name matches the total's part, both counts end up on one row.
                frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT150(intGrpNo_N2_PAC)
            End If
        End If

        ' Group 8 at 200 follows the 150 case, coded T5, with no FYVB or material filter. Example:
        ' intT200(8) = 2 adds 2 to the T5 row of the first PAC part of diameter 200.
        If intT200(intGrpNo_N2_PAC) > 0 Then '//200径
            strTugiteName = "" : DUCT = 200
            gcmdMst.CommandText = "select * from tbl_Tugite_PAC " & _
                                          "WHERE duct=" & DUCT & " Order by PN_Tugite"
            gdbRDMst = gcmdMst.ExecuteReader
            Do Until gdbRDMst.Read = False
                strTugiteName = gdbRDMst.Item("PN_Tugite").ToString
                Exit Do
            Loop
            gdbRDMst.Close()

            If strTugiteName <> "" Then
                '// 20140224 追加
                flNewRow = frmDuctMitu.flexDuctList.FindRow(strTugiteName, 1, 1, False, True, False)   '// 既に同じ継手があればそこに加算
                If flNewRow > -1 Then
                    intPos = flNewRow
                Else
                    '// 無ければ最終行に加算
                    frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                    intPos = frmDuctMitu.flexDuctList.Rows.Count - 1
                End If
                frmDuctMitu.flexDuctList.Item(intPos, 0) = "T5"
                frmDuctMitu.flexDuctList.Item(intPos, 1) = strTugiteName
                frmDuctMitu.flexDuctList.Item(intPos, 2) = "継手(φ200用)"
                intPressIni = GetTanka(strTugiteName)
                If intPressIni > 0 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                If intPressIni = 0 And gintTanka3_NG = 1 Then frmDuctMitu.flexDuctList.Item(intPos, 3) = intPressIni
                frmDuctMitu.flexDuctList.Item(intPos, 4) = 0
                frmDuctMitu.flexDuctList.Item(intPos, 5) = DUCT

                '*** 20131105 改良
                frmDuctMitu.flexDuctList.Item(intPos, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 6)) + intT200(intGrpNo_N2_PAC)
                frmDuctMitu.flexDuctList.Item(intPos, 10) = CIntSafty(frmDuctMitu.flexDuctList.Item(intPos, 10)) + intT200(intGrpNo_N2_PAC)
            End If
        End If

' Reached four ways: the FYVB option 2 jump, the Case Else jump, the jump after the group loop,
' and falling through from the total path.
OutIF2:


        '//ダクト毎Kin計算(in frmドラム)
        If (frmDuctMitu.flexDuctList.Rows.Count - 1) > intLEnd Then
            ' Amounts are recalculated only for rows after intLEnd, the joint rows. Column 7 is
            ' the price times column 6, and column 11 is the price times column 10. Example: a
            ' price of 1200 with 3 in column 6 gives 3600 in column 7.
            For intCnt = intLEnd + 1 To (frmDuctMitu.flexDuctList.Rows.Count - 1)
                frmDuctMitu.flexDuctList.Item(intCnt, 7) = frmDuctMitu.flexDuctList.Item(intCnt, 3) * frmDuctMitu.flexDuctList.Item(intCnt, 6)
                frmDuctMitu.flexDuctList.Item(intCnt, 11) = frmDuctMitu.flexDuctList.Item(intCnt, 3) * frmDuctMitu.flexDuctList.Item(intCnt, 10)    '*** 20131105 改良
            Next intCnt
        End If

        ' CalcDuctKin runs last, after the joint rows and their amounts are in place.
        Call CalcDuctKin()

    End Sub



End Module
