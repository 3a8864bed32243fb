' Builds the estimate option lines for one plan entry, D_C1(intCnt), into D_Opt and returns how
' many were filled. Plans numbered below 50 read tblBuzai, and the matching tblBuzaiK room when
' rec_no is 310. For those tblBuzai rows, the FD/pair lookups in tblHinAddEstimate can swap the
' part number for its paired one. Higher plan numbers read tblBuzaiK for every room ID listed in
' strHontID, plus extra tblBuzai rows for rooms 400 to 499. The shared gcmd/gdbRD reader is opened
' and closed in turn for each query, and zero-quantity rows can remove an entry from P_D.BetuSw.
' D_Opt is re-dimensioned and reset with D_init before any row is written.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb

Partial Module basPrint
	
	
	''' <summary>
	''' intCnt indexes D_C1. The result is the count of filled D_Opt entries, so indices 0 to result
	''' minus 1 are valid. On the L1 path the count is never assigned, so the Object result stays
	''' Nothing.
	''' </summary>
	Function Get_D_OptData(ByRef intCnt As Short) As Object
		
		' Set to "" for each tblBuzai row and passed to SetHinmeiTanka. A non-empty value
		' afterwards replaces HinName as the line's keisiki.
		Dim keisiki As String
		
		Dim intKikiFlg_N As Integer
		
		Dim intHinCnt As Short
		
		Dim strHin As String
		
		Dim mainPN As String
		
		' Compared with GetEffectiveMintFDTypeForEstimateLine's result. A match searches FD=1 rows
		' first and pairs them with FD=2; any other value does the reverse.
		Const Check_FD As Short = 1
		
		' Both flags are set together whenever a tblHinAddEstimate row is accepted, so the pair
		' query adds the MainPN filter exactly when a lookup succeeded.
		Dim foundFDEstimate As Boolean
		Dim foundPairEstimate As Boolean
		
		Dim strSql2 As String
		
		'追加  2003/12/5  黒ブチサッシ見積り非対象（FD以外）
		Dim NoEstimate As Short
		
		Dim strName As String
		
		Dim i_Opt As Short
		
		' Passed to D_init as 9 in both plan-number branches before any row is stored.
		Dim intOldData As Short
		
		'追加  2011/10/4  イ２重床プラン対応 （ストライプ床追加）
		ReDim basMituTotal.D_Opt(6)
		
		' These 7-element sizes only hold briefly; each branch below re-dimensions D_Opt and P_D2
		' to 51 or 101 elements.
		ReDim P_D2(6)
		
		'追加  2014/04/09
		'********効率悪いので　今だけ　対応
		Dim intSwFlg As Integer
		' Per-row skip flag. 1 means the row is not written. It is reset to 0 before each test and
		' again before SetHinmeiTanka.
		intSwFlg = 0
		
		' Any runtime error from here on goes to L1, including an index past the end of D_Opt once
		' more rows are kept than the array holds.
		On Error GoTo L1
		
		intOldData = 9
		' Resets the option data before the branch-specific ReDim and reads below.
		Call D_init(intOldData)
		
        Dim intMainPropertyValueJoho As Short
        Dim RoomID_Auto As Integer
        Dim pairIPflg_Auto As Integer
        Dim pairIPflg_FoundSpec_Auto As Boolean
        Dim datareader As Boolean

        ' Plan numbers 0 to 49 use tblBuzai (plus tblBuzaiK for rec_no 310). Higher numbers use
        ' tblBuzaiK per listed room.
        If L_W.PlanNo < 50 Then
            ' ReDim without Preserve discards earlier contents, so indices 0 to 50 give room for
            ' at most 51 kept lines in this branch.
            ReDim D_Opt(50)

            ReDim P_D2(50)

            'リチェッタの場合 DB呼出が異なる
            If D_C1(intCnt).RoomID = 310 Then
            Else
                ' The index dictionary is emptied for each call, so entries never carry over from
                ' another plan entry.
                m_dicFDEstAbIx.Clear()

                ' Read once before the loop; every tblBuzai row in this call uses the same FD
                ' type.
                intMainPropertyValueJoho = GetEffectiveMintFDTypeForEstimateLine(intCnt)

                ' With kisyu_no 1 only KikiType 0 rows are read. Otherwise KikiType 1 rows and all
                ' rows with Syu of 100 or more are read. In both cases rows come in Syu order.
                If D_C1(intCnt).kisyu_no = 1 Then
                    gcmd.CommandText = "select * from tblBuzai  WHERE RoomID=" & 1 * CIntSafty(D_C1(intCnt).RoomID) & " AND RoomIDSub=" & 1 * CIntSafty(D_C1(intCnt).RoomIDSub) & " AND KikiType=0 ORDER BY Syu"
                Else
                    gcmd.CommandText = "select * from tblBuzai  WHERE RoomID=" & 1 * CIntSafty(D_C1(intCnt).RoomID) & " AND RoomIDSub=" & 1 * CIntSafty(D_C1(intCnt).RoomIDSub) & " AND (KikiType=1 OR Syu>=100) ORDER BY Syu"
                End If
                i_Opt = 0
                ' gdbRD is the module-wide reader on gcmd. It must be closed before gcmd runs
                ' another query, which happens at the end of this block.
                gdbRD = gcmd.ExecuteReader
                If Not gdbRD.HasRows Then
                Else
                    ' Each row falls into one of three cases: Syu 99 (only used to edit BetuSw),
                    ' Daisu 0 (ignored), or a candidate estimate line.
                    Do Until gdbRD.Read = False

                        '現在　処理がわかりにくいコード
                        If gdbRD.Item("Syu").ToString = "99" Then
                            ' A Syu 99 row with quantity 0 removes the first BetuSw entry equal to
                            ' the first two bytes of HinbanB. Syu 99 rows are never added to
                            ' D_Opt.
                            If gdbRD.Item("Daisu") = 0 Then
                                Dim strHinAryDefault() As String = New String() {}
                                Dim Hinban_Cnt As Short = 0
                                ' Example: BetuSw "A1,B2,C3" and HinbanB starting "B2" leave the
                                ' array as "A1","","C3". Only the first match is blanked.
                                Hinban_Cnt = SplitStringByDelimiter(P_D.BetuSw, strHinAryDefault, ",")
                                For intHinCnt = 0 To Hinban_Cnt - 1
                                    If AnsiLeftB(gdbRD.Item("HinbanB"), 2) = strHinAryDefault(intHinCnt) Then
                                        strHinAryDefault(intHinCnt) = ""
                                        Exit For
                                    End If
                                Next
                                ' The list is rebuilt without the blanked entry and without
                                ' leading or doubled commas, giving "A1,C3" in the example above.
                                ' A list with no match comes back unchanged.
                                P_D.BetuSw = ""

                                For intHinCnt = 0 To Hinban_Cnt - 1
                                    If strHinAryDefault(intHinCnt) <> "" Then
                                        If P_D.BetuSw <> "" Then
                                            P_D.BetuSw = P_D.BetuSw & ","
                                        End If
                                        P_D.BetuSw = P_D.BetuSw & strHinAryDefault(intHinCnt)
                                    End If
                                Next intHinCnt
                            End If

                        ElseIf gdbRD.Item("Daisu") = 0 Then

                        Else
                            ' Rows flagged Out_Flg 1 are dropped here. The tblBuzaiK paths below
                            ' keep such rows, depending on the branch, with quantity 0.
                            If CIntSafty(gdbRD.Item("Out_Flg").ToString) = 1 Then
                                GoTo next_opt
                            End If
                            intSwFlg = 0
                            ' Switch items are filtered only while the global gintSwFlg is 1.
                            ' Otherwise every item passes this test.
                            If gintSwFlg = 1 Then
                                intKikiFlg_N = GetKikiFlg_N(gdbRD.Item("HinbanB").ToString)
                                If IsSW(intKikiFlg_N) = 1 Then intSwFlg = 1 'スイッチ商品の場合
                            End If
                            If intSwFlg = 0 Then
                                ' Row RoomIDSub must equal the entry's RoomIDSub as integers. A
                                ' row that fails is dropped without using an index.
                                If CIntSafty(D_C1(intCnt).RoomIDSub) = gdbRD.Item("RoomIDSub") Then  'basFanPlanningのDB　ReadとTableのsetがずれて合わないため
                                    'ADD START  2003/12/5  黒ブチサッシ見積り非対象（FD以外）
                                    NoEstimate = GetNoEstimate(gdbRD.Item("HinbanB").ToString)
                                    ' Parts GetNoEstimate marks with 1 are left out of the
                                    ' estimate entirely.
                                    If NoEstimate = 1 Then GoTo next_opt
                                    'ADD END  2003/12/5  黒ブチサッシ見積り非対象（FD以外）
                                    D_Opt(i_Opt).Bu_hinban = gdbRD.Item("HinbanB").ToString
                                    ' Cleared per row so a name found for an earlier row never
                                    ' leaks into this one.
                                    keisiki = ""
                                    '追加  2011/10/4  イ２重床プラン対応 （ストライプ床追加）
                                    '******** FDのみ

                                    strHin = Trim(D_Opt(i_Opt).Bu_hinban)
                                    If strHin <> "" Then

                                        ' Both lookup databases are opened for each row that has a
                                        ' part number, before the connection is chosen.
                                        OpenAutoPESDB()
                                        OpenAutoSPDB()

                                        ' PlanGroupNo 1 queries tblHinAddEstimate through the PES
                                        ' connection; every other group uses the SP connection.
                                        If L_W.PlanGroupNo = 1 Then
                                            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                                        Else
                                            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                                        End If


                                        ' The trimmed main part number drives the first, exact
                                        ' lookup. When it is empty, only the part-number-only
                                        ' fallback runs.
                                        mainPN = Trim(GetMainPN(strHin))

                                        foundFDEstimate = False
                                        foundPairEstimate = False
                                        ' Pair values are reset per row, so
                                        ' FDEstimate_ReadPairIPflg results from an earlier row
                                        ' cannot trigger a pair swap here.
                                        pairIPflg_Auto = 0
                                        RoomID_Auto = CIntSafty(D_C1(intCnt).RoomID)
                                        pairIPflg_FoundSpec_Auto = False
                                        ' The FD side searches FD=1 rows for this part and then
                                        ' looks for its FD=2 partner. The Else branch mirrors this
                                        ' with the sides swapped.
                                        If intMainPropertyValueJoho = Check_FD Then '========= FD見積り基本
                                            If mainPN <> "" Then
                                                ' Quotes in the part numbers are doubled so they
                                                ' stay inside the SQL string literals.
                                                gcmdMstHinAuto.CommandText = "SELECT * FROM tblHinAddEstimate WHERE FD=1 AND GroupNo=" & L_W.PlanGroupNo & " AND Hinban_Slave='" & Replace(strHin, "'", "''") & "' AND MainPN='" & Replace(mainPN, "'", "''") & "'"
                                                If RoomID_Auto > 0 Then
                                                    ' A RoomID of 0 or less drops the IPflg filter, so
                                                    ' rows for any IPflg can match.
                                                    gcmdMstHinAuto.CommandText += " AND IPflg=" & RoomID_Auto
                                                End If
                                                gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                                                If gdbRDMstHinAuto.HasRows Then
                                                    gdbRDMstHinAuto.Read()

                                                    foundFDEstimate = True
                                                    foundPairEstimate = True

                                                    ' Only the first matching row is used. It supplies
                                                    ' pairIPflg_Auto and whether a pair IPflg was
                                                    ' specified.
                                                    FDEstimate_ReadPairIPflg(gdbRDMstHinAuto, pairIPflg_Auto, pairIPflg_FoundSpec_Auto)

                                                End If
                                                ' Closed before the next query on gcmdMstHinAuto is
                                                ' run.
                                                gdbRDMstHinAuto.Close()
                                            End If
                                            If Not foundFDEstimate Then
                                                ' Fallback without MainPN. It is accepted only when
                                                ' exactly one row matches, so an ambiguous part is
                                                ' treated as not found.
                                                gcmdMstHinAuto.CommandText = "SELECT * FROM tblHinAddEstimate WHERE FD=1 AND GroupNo=" & L_W.PlanGroupNo & " AND Hinban_Slave='" & Replace(strHin, "'", "''") & "'"
                                                If RoomID_Auto > 0 Then
                                                    gcmdMstHinAuto.CommandText += " AND IPflg=" & RoomID_Auto
                                                End If
                                                gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                                                If gdbRDMstHinAuto.HasRows Then
                                                    gdbRDMstHinAuto.Read()

                                                    ' A second successful Read means at least two
                                                    ' matches. Example: the same slave part listed under
                                                    ' two MainPN values gets no pair swap.
                                                    datareader = gdbRDMstHinAuto.Read()
                                                    If Not datareader Then
                                                        gdbRDMstHinAuto.Close()
                                                        ' The reader cannot move back, so the query is run
                                                        ' again to return to the single row.
                                                        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                                                        gdbRDMstHinAuto.Read()
                                                        foundFDEstimate = True
                                                        foundPairEstimate = True
                                                        ' The MainPN comes from the matched row, because the
                                                        ' caller's GetMainPN value was empty or gave no
                                                        ' exact match.
                                                        mainPN = Trim(gdbRDMstHinAuto.Item("MainPN").ToString)
                                                        FDEstimate_ReadPairIPflg(gdbRDMstHinAuto, pairIPflg_Auto, pairIPflg_FoundSpec_Auto)
                                                    Else
                                                    End If
                                                End If
                                                gdbRDMstHinAuto.Close()
                                            End If
                                            ' A pair swap needs both an accepted row and a pair
                                            ' IPflg read from it. Otherwise the tblBuzai part
                                            ' number stays.
                                            If foundFDEstimate And pairIPflg_FoundSpec_Auto Then
                                                ' The opposite FD side (2) is queried for the
                                                ' partner, narrowed by MainPN and the pair IPflg.
                                                ' The text is left on gcmdMstHinAuto when
                                                ' FDEstimate_SelectTargetHinban runs.
                                                gcmdMstHinAuto.CommandText = "SELECT Hinban_Slave FROM tblHinAddEstimate WHERE FD=2 AND GroupNo=" & L_W.PlanGroupNo
                                                If foundPairEstimate And mainPN <> "" Then
                                                    gcmdMstHinAuto.CommandText += " AND MainPN='" & Replace(mainPN, "'", "''") & "'"
                                                End If
                                                If pairIPflg_FoundSpec_Auto Then
                                                    gcmdMstHinAuto.CommandText += " AND IPflg=" & pairIPflg_Auto
                                                End If

                                                ' A non-empty result replaces the line's part
                                                ' number. Its name lookup may also fill keisiki.
                                                strSql2 = FDEstimate_SelectTargetHinban(strHin, pairIPflg_Auto)
                                                If strSql2 <> "" Then
                                                    D_Opt(i_Opt).Bu_hinban = strSql2
                                                    intSwFlg = 0
                                                    SetHinmeiTanka(strSql2, intSwFlg, keisiki)
                                                End If
                                            End If
                                        Else '========= FD見積り基本

                                            ' Non-FD side: the same exact, then unique-fallback
                                            ' lookup, but on FD=2 rows.
                                            If mainPN <> "" Then
                                                gcmdMstHinAuto.CommandText = "SELECT * FROM tblHinAddEstimate WHERE FD=2 AND GroupNo=" & L_W.PlanGroupNo & " AND Hinban_Slave='" & Replace(strHin, "'", "''") & "' AND MainPN='" & Replace(mainPN, "'", "''") & "'"
                                                If RoomID_Auto > 0 Then
                                                    gcmdMstHinAuto.CommandText += " AND IPflg=" & RoomID_Auto
                                                End If
                                                gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                                                If gdbRDMstHinAuto.HasRows Then
                                                    gdbRDMstHinAuto.Read()
                                                    foundFDEstimate = True
                                                    foundPairEstimate = True

                                                    FDEstimate_ReadPairIPflg(gdbRDMstHinAuto, pairIPflg_Auto, pairIPflg_FoundSpec_Auto)

                                                End If
                                                gdbRDMstHinAuto.Close()
                                            End If
                                            If Not foundFDEstimate Then
                                                ' Same single-match rule as the FD side: several
                                                ' FD=2 rows for this part yield no match.
                                                gcmdMstHinAuto.CommandText = "SELECT * FROM tblHinAddEstimate WHERE FD=2 AND GroupNo=" & L_W.PlanGroupNo & " AND Hinban_Slave='" & Replace(strHin, "'", "''") & "'"
                                                If RoomID_Auto > 0 Then
                                                    gcmdMstHinAuto.CommandText += " AND IPflg=" & RoomID_Auto
                                                End If
                                                gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                                                If gdbRDMstHinAuto.HasRows Then
                                                    gdbRDMstHinAuto.Read()

                                                    ' Like the FD side, a second row here means the part
                                                    ' is ambiguous and no MainPN is taken.
                                                    datareader = gdbRDMstHinAuto.Read()
                                                    If Not datareader Then
                                                        gdbRDMstHinAuto.Close()
                                                        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                                                        gdbRDMstHinAuto.Read()
                                                        foundFDEstimate = True
                                                        foundPairEstimate = True
                                                        mainPN = Trim(gdbRDMstHinAuto.Item("MainPN").ToString)
                                                        FDEstimate_ReadPairIPflg(gdbRDMstHinAuto, pairIPflg_Auto, pairIPflg_FoundSpec_Auto)
                                                    Else
                                                    End If
                                                End If
                                                gdbRDMstHinAuto.Close()
                                            End If

                                            If foundFDEstimate And pairIPflg_FoundSpec_Auto Then
                                                ' The partner for an FD=2 part is searched among
                                                ' FD=1 rows.
                                                gcmdMstHinAuto.CommandText = "SELECT Hinban_Slave FROM tblHinAddEstimate WHERE FD=1 AND GroupNo=" & L_W.PlanGroupNo
                                                If foundPairEstimate And mainPN <> "" Then
                                                    gcmdMstHinAuto.CommandText += " AND MainPN='" & Replace(mainPN, "'", "''") & "'"
                                                End If
                                                If pairIPflg_FoundSpec_Auto Then
                                                    gcmdMstHinAuto.CommandText += " AND IPflg=" & pairIPflg_Auto
                                                End If

                                                ' As on the FD side, an empty result keeps the
                                                ' original part number.
                                                strSql2 = FDEstimate_SelectTargetHinban(strHin, pairIPflg_Auto)
                                                If strSql2 <> "" Then
                                                    D_Opt(i_Opt).Bu_hinban = strSql2
                                                    intSwFlg = 0
                                                    SetHinmeiTanka(strSql2, intSwFlg, keisiki)
                                                End If
                                            End If
                                        End If
                                    End If

                                    ' HinName is the default description. The keisiki filled
                                    ' during the pair lookup, when non-empty, takes precedence.
                                    D_Opt(i_Opt).keisiki = gdbRD.Item("HinName").ToString
                                    If keisiki <> "" Then D_Opt(i_Opt).keisiki = keisiki
                                    ' tanka is the value after CalcTaskPrice. tankaDef keeps the
                                    ' raw table price.
                                    D_Opt(i_Opt).tanka = CalcTaskPrice(gdbRD.Item("Tanka"))
                                    D_Opt(i_Opt).tankaDef = gdbRD.Item("Tanka")
                                    D_Opt(i_Opt).daisu = gdbRD.Item("Daisu")
                                    '追加  2003/3/26  トリムくん用 穴抜け防止
                                    D_Opt(i_Opt).Syu_Hand = CIntSafty((gdbRD.Item("Syu").ToString))
                                    ' The index only advances for stored lines, so D_Opt stays
                                    ' contiguous from 0.
                                    i_Opt = i_Opt + 1
                                End If

                            End If
                        End If

' Target of the skip jumps; the loop then reads the next row.
next_opt:
                    Loop
                End If
                ' Closed whether or not rows were found, so gcmd can be reused for tblBuzaiK.
                gdbRD.Close()
            End If
            '追加  2014/04/09
            '********効率悪いので　今だけ　対応
            If CIntSafty(D_C1(intCnt).rec_no) = 310 Then
                '追加  2010/09/15  ４１０００の時 部材 tblBuzaiK読込
                gcmd.CommandText = "select * from tblBuzaiK WHERE RoomID=" & D_C1(intCnt).rec_no & " AND Syu<>0" & " ORDER BY Syu,HinbanB"
                ' This block checks rec_no, not RoomID, so it can add tblBuzaiK lines after any
                ' tblBuzai lines already stored.
                gdbRD = gcmd.ExecuteReader

                If Not gdbRD.HasRows Then
                Else
                    Do Until gdbRD.Read = False

                        'もし、Daisu=0なら何もしません
                        If gdbRD.Item("Daisu") = 0 Then GoTo next_optK

                        '追加  2003/3/24  トリムくん用 部材(ｽｲｯﾁ類・http・ﾄｲﾚｯﾄTELは見積しない
                        If (gdbRD.Item("Syu") = 1) And (gdbRD.Item("Dlen") = 0) Then GoTo next_optK
                        '追加  2003/12/5  黒ブチサッシ見積り非対象（FD以外）
                        NoEstimate = GetNoEstimate(gdbRD.Item("HinbanB").ToString)
                        ' Before this, rows are skipped for zero quantity, for Syu 1 with Dlen 0,
                        ' and for GetNoEstimate returning 1.
                        If NoEstimate = 1 Then GoTo next_optK
                        '追加  2003/12/5  黒ブチサッシ見積り非対象（FD以外）

                        If IsDBNull(gdbRD.Item("HinbanB")) = False Then
                            ' NULL part numbers and names are stored as "" so later string use
                            ' does not fail.
                            D_Opt(i_Opt).Bu_hinban = gdbRD.Item("HinbanB")
                        Else
                            D_Opt(i_Opt).Bu_hinban = ""
                        End If
                        If IsDBNull(gdbRD.Item("HinName")) = False Then
                            D_Opt(i_Opt).keisiki = gdbRD.Item("HinName")
                        Else
                            D_Opt(i_Opt).keisiki = ""
                        End If
                        ' A name from SetHinmei overrides HinName. An empty result keeps the table
                        ' name.
                        strName = SetHinmei(gdbRD.Item("HinbanB").ToString)
                        If strName <> "" Then D_Opt(i_Opt).keisiki = strName

                        D_Opt(i_Opt).tanka = CalcTaskPrice(gdbRD.Item("Tanka"))
                        D_Opt(i_Opt).tankaDef = gdbRD.Item("Tanka")
                        D_Opt(i_Opt).daisu = gdbRD.Item("Daisu")
                        D_Opt(i_Opt).Out_Flg = CIntSafty((gdbRD.Item("Out_Flg").ToString))

                        ' daisuBak keeps the table quantity even when daisu is zeroed just below.
                        D_Opt(i_Opt).daisuBak = gdbRD.Item("Daisu")
                        ' Out_Flg 1 rows stay in the list with quantity 0, unlike the tblBuzai
                        ' path, which drops them.
                        If CIntSafty((gdbRD.Item("Out_Flg").ToString)) = 1 Then
                            D_Opt(i_Opt).daisu = 0
                        End If

                        '追加  2003/3/26  トリムくん用 穴抜け防止
                        D_Opt(i_Opt).Syu_Hand = CIntSafty((gdbRD.Item("Syu").ToString))
                        i_Opt = i_Opt + 1
next_optK:
                    Loop
                End If
                gdbRD.Close()
            End If

        Else  'L_W.PlanNo >= 50

            ' Up to 101 lines (indices 0 to 100) in this branch, since all listed rooms share one
            ' array.
            ReDim D_Opt(100)

            ReDim P_D2(100)

            intOldData = 9
            Call D_init(intOldData)
            Debug.Print(D_C1(intCnt).strHontID)
            ' With no room list, the entry's own rec_no is the single room to read.
            If D_C1(intCnt).strHontID = "" Then D_C1(intCnt).strHontID = D_C1(intCnt).rec_no
            Dim Room_Cnt As Short
            Dim strHinAry() As String = New String() {}
            Dim Room_No As Short = 0
            Dim i_Room As Short = 0
            ' Room IDs are comma separated. Example: "410,420" gives Room_Cnt 2, and rooms 410 and
            ' 420 are read in order.
            Room_Cnt = SplitStringByDelimiter(D_C1(intCnt).strHontID, strHinAry, ",")

            For i_Room = 0 To Room_Cnt - 1
                ' A non-numeric or out-of-range entry raises a conversion error, which is handled
                ' at L1.
                Room_No = CShort(strHinAry(i_Room))
                Dim strWHERE As String

                strWHERE = " AND Syu<>0"
                ' Every room reads its own tblBuzaiK rows. Lines for all rooms are appended after
                ' one another in D_Opt.
                gcmd.CommandText = "select * from tblBuzaiK WHERE RoomID=" & Room_No & strWHERE & " ORDER BY Syu,HinbanB"

                gdbRD = gcmd.ExecuteReader
                If Not gdbRD.HasRows Then
                Else
                    Do Until gdbRD.Read = False
                        '追加  2015/05/11
                        'もし、Daisu=0ならスルーする
                        If gdbRD.Item("Daisu") = 0 Then
                            ' Only Syu 1 rows with zero quantity edit BetuSw, using the same
                            ' first-two-bytes rule as above. Other zero-quantity rows are ignored.
                            If gdbRD.Item("Syu") = 1 Then
                                Dim Hinban_Cnt As Short = 0
                                Dim strHinAryDefault() As String = New String() {}

                                Hinban_Cnt = SplitStringByDelimiter(P_D.BetuSw, strHinAryDefault, ",")
                                For intHinCnt = 0 To Hinban_Cnt - 1
                                    If AnsiLeftB(gdbRD.Item("HinbanB"), 2) = strHinAryDefault(intHinCnt) Then
                                        strHinAryDefault(intHinCnt) = ""
                                        Exit For
                                    End If
                                Next
                                P_D.BetuSw = ""
                                For intHinCnt = 0 To Hinban_Cnt - 1
                                    If strHinAryDefault(intHinCnt) <> "" Then
                                        If P_D.BetuSw <> "" Then
                                            P_D.BetuSw = P_D.BetuSw & ","
                                        End If
                                        P_D.BetuSw = P_D.BetuSw & strHinAryDefault(intHinCnt)
                                    End If
                                Next intHinCnt
                            End If
                        ElseIf (CIntSafty(D_C1(intCnt).rec_no) < 310) Or (CIntSafty(D_C1(intCnt).rec_no) >= 1000) Then
                            ' The choice among the three row paths depends on rec_no, and on
                            ' mintOldData where rec_no is below 310 or 1000 and up. When
                            ' mintOldData is 1, every row with a quantity is kept except Syu 1
                            ' rows with price 0, without the NoEstimate check.
                            If mintOldData = 1 Then
                                If (gdbRD.Item("Syu") = 1) And (gdbRD.Item("Tanka") = 0) Then
                                Else
                                    If IsDBNull(gdbRD.Item("HinbanB")) = False Then
                                        D_Opt(i_Opt).Bu_hinban = gdbRD.Item("HinbanB")
                                    Else
                                        D_Opt(i_Opt).Bu_hinban = ""
                                    End If
                                    If IsDBNull(gdbRD.Item("HinName")) = False Then
                                        D_Opt(i_Opt).keisiki = gdbRD.Item("HinName")
                                    Else
                                        D_Opt(i_Opt).keisiki = ""
                                    End If
                                    D_Opt(i_Opt).tanka = CalcTaskPrice(gdbRD.Item("Tanka"))
                                    D_Opt(i_Opt).tankaDef = gdbRD.Item("Tanka")
                                    D_Opt(i_Opt).daisu = gdbRD.Item("Daisu")
                                    D_Opt(i_Opt).Out_Flg = CIntSafty((gdbRD.Item("Out_Flg").ToString))

                                    D_Opt(i_Opt).daisuBak = gdbRD.Item("Daisu")
                                    If CIntSafty((gdbRD.Item("Out_Flg").ToString)) = 1 Then
                                        D_Opt(i_Opt).daisu = 0
                                    End If

                                    D_Opt(i_Opt).Syu_Hand = CIntSafty((gdbRD.Item("Syu").ToString))
                                    i_Opt = i_Opt + 1

                                End If
                            Else
                                ' Syu 1 and 8 rows are never stored on this path. All other kinds
                                ' pass through the skip tests below.
                                Select Case gdbRD.Item("Syu")
                                    Case 1, 8
                                    Case Else
                                        intSwFlg = 0
                                        If gintSwFlg = 1 Then
                                            intKikiFlg_N = GetKikiFlg_N(gdbRD.Item("HinbanB").ToString)
                                            If IsSW(intKikiFlg_N) = 1 Then intSwFlg = 1 'スイッチ商品の場合
                                        End If
                                        strName = gdbRD.Item("HinbanB").ToString
                                        'ADD START  2003/7/14
                                        If IsDBNull(gdbRD.Item("HinbanB")) = False Then
                                            ' A part number containing "グリルなし" is excluded, the
                                            ' same as a switch item.
                                            If strName.IndexOf("グリルなし") >= 0 Then
                                                intSwFlg = 1
                                            End If
                                        End If
                                        'ADD END  2003/7/14

                                        'ADD START  2003/12/5  黒ブチサッシ見積り非対象（FD以外）
                                        NoEstimate = GetNoEstimate(gdbRD.Item("HinbanB").ToString)
                                        ' The Out_Flg test that follows also sets the skip flag,
                                        ' so on this path Out_Flg 1 rows are not stored.
                                        If NoEstimate = 1 Then intSwFlg = 1
                                        'ADD END  2003/12/5  黒ブチサッシ見積り非対象（FD以外）
                                        'ADD START  2003/12/5
                                        '見積もり対象外
                                        If CIntSafty(gdbRD.Item("Out_Flg").ToString) = 1 Then intSwFlg = 1
                                        'ADD END  2003/12/5

                                        If intSwFlg = 0 Then
                                            If IsDBNull(gdbRD.Item("HinbanB")) = False Then
                                                D_Opt(i_Opt).Bu_hinban = gdbRD.Item("HinbanB")
                                            Else
                                                D_Opt(i_Opt).Bu_hinban = ""
                                            End If
                                            If IsDBNull(gdbRD.Item("HinName")) = False Then
                                                D_Opt(i_Opt).keisiki = gdbRD.Item("HinName")
                                            Else
                                                D_Opt(i_Opt).keisiki = ""
                                            End If
                                            D_Opt(i_Opt).tanka = CalcTaskPrice(gdbRD.Item("Tanka"))
                                            D_Opt(i_Opt).tankaDef = gdbRD.Item("Tanka")
                                            D_Opt(i_Opt).daisu = gdbRD.Item("Daisu")
                                            D_Opt(i_Opt).Out_Flg = CIntSafty((gdbRD.Item("Out_Flg").ToString))

                                            D_Opt(i_Opt).daisuBak = gdbRD.Item("Daisu")
                                            If CIntSafty((gdbRD.Item("Out_Flg").ToString)) = 1 Then
                                                D_Opt(i_Opt).daisu = 0
                                            End If

                                            D_Opt(i_Opt).Syu_Hand = CIntSafty((gdbRD.Item("Syu").ToString))
                                            i_Opt = i_Opt + 1

                                        End If

                                End Select '追加 2014/04/09
                            End If
                        Else
                            'ADD START  2003/12/5
                            If (gdbRD.Item("Syu") = 1) And (gdbRD.Item("Dlen") = 0) Then GoTo next_optK2
                            'ADD END  2003/12/5

                            'ADD START  2003/12/5  黒ブチサッシ見積り非対象（FD以外）
                            NoEstimate = GetNoEstimate(gdbRD.Item("HinbanB").ToString)
                            ' rec_no from 310 to 999 ends up here: rows with Syu 1 and Dlen 0,
                            ' NoEstimate parts, and Out_Flg 1 rows are skipped.
                            If NoEstimate = 1 Then GoTo next_optK2
                            'ADD END  2003/12/5  黒ブチサッシ見積り非対象（FD以外）

                            'ADD START  2003/12/5
                            '見積もり対象外
                            If CIntSafty((gdbRD.Item("Out_Flg").ToString)) = 1 Then GoTo next_optK2
                            'ADD END  2003/12/5

                            If IsDBNull(gdbRD.Item("HinbanB")) = False Then
                                D_Opt(i_Opt).Bu_hinban = gdbRD.Item("HinbanB")
                            Else
                                D_Opt(i_Opt).Bu_hinban = ""
                            End If
                            If IsDBNull(gdbRD.Item("HinName")) = False Then
                                D_Opt(i_Opt).keisiki = gdbRD.Item("HinName")
                            Else
                                D_Opt(i_Opt).keisiki = ""
                            End If
                            ' As in the rec_no 310 block, a SetHinmei name replaces HinName when
                            ' one is found.
                            strName = SetHinmei(gdbRD.Item("HinbanB").ToString)
                            If strName <> "" Then D_Opt(i_Opt).keisiki = strName
                            D_Opt(i_Opt).tanka = CalcTaskPrice(gdbRD.Item("Tanka"))
                            D_Opt(i_Opt).tankaDef = gdbRD.Item("Tanka")
                            D_Opt(i_Opt).daisu = gdbRD.Item("Daisu")
                            D_Opt(i_Opt).Out_Flg = CIntSafty((gdbRD.Item("Out_Flg").ToString))

                            D_Opt(i_Opt).daisuBak = gdbRD.Item("Daisu")
                            If CIntSafty((gdbRD.Item("Out_Flg").ToString)) = 1 Then
                                D_Opt(i_Opt).daisu = 0
                            End If

                            D_Opt(i_Opt).Syu_Hand = CIntSafty((gdbRD.Item("Syu").ToString))
                            i_Opt = i_Opt + 1

                        End If

next_optK2:
                    Loop

                End If
                gdbRD.Close()

                ' Rooms 400 to 499 also pull Syu 100 to 102 rows from tblBuzai, after that room's
                ' tblBuzaiK lines.
                If Room_No >= 400 And Room_No < 500 Then

                    ' Example: Room_No 420 reads tblBuzai rows for RoomID 420 and 470. The command
                    ' uses gcnDatabase directly rather than the shared gcmd.
                    Dim ComReadRoom400 As New OleDbCommand("SELECT HinbanB,HinName,Daisu,Tanka,Syu,Out_Flg FROM tblBuzai WHERE (RoomID=" & Room_No & " OR RoomID=" & Room_No + 50 & ") AND Syu>=100 AND Syu<=102 ORDER BY Syu,HinbanB", gcnDatabase)
                    Dim dbRDReadRoom400 As OleDbDataReader
                    dbRDReadRoom400 = Nothing
                    ' A failed query leaves the reader as Nothing, and the extra rows for this
                    ' room are skipped. After the query the L1 handler applies again to later
                    ' errors in this call.
                    On Error Resume Next
                    dbRDReadRoom400 = ComReadRoom400.ExecuteReader()
                    On Error GoTo L1
                    If Not dbRDReadRoom400 Is Nothing Then
                        Do While dbRDReadRoom400.Read()
                            ' Rows with zero quantity, Out_Flg 1, or a NoEstimate mark are
                            ' skipped, so no stored row here needs its quantity zeroed.
                            If CIntSafty(dbRDReadRoom400.Item("Daisu").ToString) = 0 Then GoTo next_optOld2

                            If CIntSafty(dbRDReadRoom400.Item("Out_Flg").ToString) = 1 Then
                                GoTo next_optOld2
                            End If

                            NoEstimate = GetNoEstimate(dbRDReadRoom400.Item("HinbanB").ToString)
                            If NoEstimate = 1 Then GoTo next_optOld2

                            If IsDBNull(dbRDReadRoom400.Item("HinbanB")) = False Then
                                D_Opt(i_Opt).Bu_hinban = dbRDReadRoom400.Item("HinbanB").ToString
                            Else
                                D_Opt(i_Opt).Bu_hinban = ""
                            End If
                            If IsDBNull(dbRDReadRoom400.Item("HinName")) = False Then
                                D_Opt(i_Opt).keisiki = dbRDReadRoom400.Item("HinName").ToString
                            Else
                                D_Opt(i_Opt).keisiki = ""
                            End If
                            strName = SetHinmei(dbRDReadRoom400.Item("HinbanB").ToString)
                            If strName <> "" Then D_Opt(i_Opt).keisiki = strName

                            D_Opt(i_Opt).tanka = CalcTaskPrice(dbRDReadRoom400.Item("Tanka"))
                            ' Price and quantity are converted explicitly here, while the
                            ' tblBuzaiK paths assign the raw field values.
                            D_Opt(i_Opt).tankaDef = CInt(dbRDReadRoom400.Item("Tanka"))
                            D_Opt(i_Opt).daisu = CShort(dbRDReadRoom400.Item("Daisu"))
                            D_Opt(i_Opt).Out_Flg = CIntSafty((dbRDReadRoom400.Item("Out_Flg").ToString))


                            D_Opt(i_Opt).daisuBak = CShort(dbRDReadRoom400.Item("Daisu"))

                            D_Opt(i_Opt).Syu_Hand = CIntSafty((dbRDReadRoom400.Item("Syu").ToString))
                            i_Opt = i_Opt + 1
next_optOld2:
                        Loop
                        ' Closed inside the check because the reader stays Nothing when the query
                        ' failed.
                        dbRDReadRoom400.Close()
                    End If
                    ' The per-room command is disposed on each pass, whether or not its query
                    ' succeeded.
                    ComReadRoom400.Dispose()

                End If

            Next i_Room

        End If

        ' The count of stored lines, not the array size, is what the caller gets back.
        Get_D_OptData = i_Opt

        Exit Function

L1:
        ' For this one error code no message is shown. Control falls to the reader cleanup and the
        ' function returns Nothing.
        If Err.Number = -2147217865 Then
        ElseIf ErrMsg(Err.Number, "Get_D_OptData") Then
            ' When ErrMsg returns True, execution resumes at the statement after the one that
            ' failed, keeping the lines stored so far.
            Resume Next
        End If
        ' Otherwise any reader still open is closed so the shared commands can run later queries.
        ' The count is not returned.
        If Not gdbRDMstHinAuto Is Nothing AndAlso Not gdbRDMstHinAuto.IsClosed Then gdbRDMstHinAuto.Close()
        If Not gdbRD Is Nothing AndAlso Not gdbRD.IsClosed Then gdbRD.Close()

    End Function
	
	

End Module
