' Builds the list of part entries printed on one estimate line, D_C1(intCnt), by filling the
' shared array D_Opt and resizing P_D2 to the same bounds. Plans numbered below 50 read tblBuzai
' for the line's RoomID and RoomIDSub, take a paired part's name from tblHinAddEstimate lookups on
' the separate command gcmdMstHinAuto, and can append tblBuzaiK rows for record 310. Other plans
' read tblBuzaiK once for each comma-separated room ID in strHontID. Each copied row gets a
' CalcTaskPrice price, keeps its raw quantity in daisuBak, and has its quantity zeroed when
' Out_Flg is 1.
Imports System.Data.OleDb

Partial Module basPrint

#Region "印刷用見積データの取り出し Get_D_OptData()"
    ''' <summary>
    ''' Returns the number of D_Opt entries filled, boxed as Object, or the unassigned function
    ''' value (Nothing) when the error handler ends the call. intCnt is only used as an index into
    ''' D_C1, but D_C1(intCnt).strHontID can be written to when it is blank.
    ''' </summary>
    Public Function Get_D_OptData(ByRef intCnt As Short) As Object

        ' Index of the next free D_Opt slot. Every copy path increments it after filling a slot,
        ' so at the end it is the count of filled entries and the return value.
        Dim mtrNo As Short 'チェック
        ' Holds the GetKikiFlg_N result for the SW test on the newer tblBuzaiK data.
        Dim intKikiFlg As Integer
        ' Skip marker for the newer tblBuzaiK rows: 0 copies the row, and any rule that sets it to
        ' 1 drops the row.
        Dim intFlg As Short
        ' Result of GetNoEstimate for the current part number. A value of 1 always drops the row,
        ' on every path.
        Dim intKKK As Short     '05/12/16ST
        ' Receives the part name from SetHinmeiTanka when a paired part is found. It is reset to
        ' "" for each tblBuzai row, so a name never carries over to the next row.
        Dim HinbanB As String      '09/10/15I
        Dim moji As String      '09/10/15I
        Dim tanka As Integer    '09/10/15I

        ' Both branches below redimension these arrays again without Preserve, so the contents set
        ' here never survive.
        ReDim D_Opt(6)
        ReDim P_D2(6)
        '******** チェックエリアの品名を見積用のデータにセット ********
        intKikiFlg = 0
        intFlg = 0
        intKKK = 0

        ' From here on any runtime error, including a D_Opt index past the array bound or a failed
        ' CShort, jumps to Err_Renamed.
        On Error GoTo Err_Renamed

        Call D_init(9)

        '04/01/07FD01
        If L_W.PlanNo < 50 Then
            ReDim D_Opt(50)
            ReDim P_D2(50)

            ' For RoomID 310 the tblBuzai pass is skipped entirely, and only the rec_no 310 block
            ' further down can add entries.
            If D_C1(intCnt).RoomID = 310 Then
                'KKK 01/03/17 1行追加
            Else
                m_dicFDEstAbIx.Clear()
                '11/04/15   Y
                Dim KikiFlg As Short

                ' KikiFlg decides the lookup direction. With 1, the source part is searched as
                ' FD=1 and its pair as FD=2. With any other value, the two sides are swapped.
                KikiFlg = GetEffectiveMintFDTypeForEstimateLine(intCnt)
                '11/04/15   Y End

                If D_C1(intCnt).kisyu_no = 1 Then
                    gcmd.CommandText = "select * from tblBuzai  WHERE RoomID=" & CIntSafty(D_C1(intCnt).RoomID) & " AND RoomIDSub=" & CIntSafty(D_C1(intCnt).RoomIDSub) & " AND KikiType=0 ORDER BY Syu"
                Else
                    gcmd.CommandText = "select * from tblBuzai  WHERE RoomID=" & CIntSafty(D_C1(intCnt).RoomID) & " AND RoomIDSub=" & CIntSafty(D_C1(intCnt).RoomIDSub) & " AND (KikiType=1 OR Syu>=100) ORDER BY Syu"
                End If

                mtrNo = 0
                ' gdbRD stays open for the whole loop, so the pair lookups inside it must run on
                ' gcmdMstHinAuto and not on gcmd.
                gdbRD = gcmd.ExecuteReader
                If gdbRD.HasRows = False Then
                Else
                    While gdbRD.Read
                        'DZ000090 1行追加
                        If gdbRD("Syu").ToString() = "99" Then
                            Continue While
                        End If

                        ' Rows whose RoomIDSub differs from the line's value fall through the
                        ' empty Else and take no slot.
                        If CIntSafty(D_C1(intCnt).RoomIDSub) = gdbRD("RoomIDSub") Then

                            ' Parts that GetNoEstimate flags with 1 are left out of the estimate
                            ' before any slot is written.
                            intKKK = GetNoEstimate(gdbRD("HinbanB").ToString)
                            If intKKK = 1 Then
                                Continue While
                            End If

                            ' The assignments here and in the two Ifs below all store the same
                            ' untrimmed HinbanB, so moji is simply the trimmed part number of the
                            ' row.
                            D_Opt(mtrNo).Bu_hinban = gdbRD("HinbanB").ToString
                            '04/01/10FD01
                            '04/11/18  部材部品はMstHinの品番をそのまま使う
                            If CIntSafty(gdbRD("RoomID")) >= 400 And CIntSafty(gdbRD("RoomID")) < 500 Then
                                D_Opt(mtrNo).Bu_hinban = gdbRD("HinbanB").ToString   '07/02/10 インサイドバックルをそのままに
                            End If
                            If CIntSafty(gdbRD("Syu").ToString) = 102 Then  '09/09/21Y 送風機リモコンの場合は品番検索せずそのままの品番を使う
                                D_Opt(mtrNo).Bu_hinban = gdbRD("HinbanB").ToString
                            End If

                            HinbanB = ""
                            ' A blank part number skips every tblHinAddEstimate lookup, which
                            ' leaves HinbanB empty and the row keeps its own name.
                            moji = Trim(D_Opt(mtrNo).Bu_hinban)
                            If moji <> "" Then
                                ' Both databases are opened, and PlanGroupNo then picks the one
                                ' the lookups use: 1 selects the PES connection, and any other
                                ' value selects the SP connection.
                                Call OpenAutoPESDB()
                                Call OpenAutoSPDB()

                                If L_W.PlanGroupNo = 1 Then
                                    gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                                Else
                                    gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                                End If

                                Dim MainPN As String
                                ' The first lookup matches on both the slave part number and this
                                ' MainPN. When MainPN is blank, only the slave-only fallback runs.
                                MainPN = Trim(GetMainPN(moji))

                                '05/03/06ST ペアで使われていればペア相手の品番をセットする
                                '2009-01-08 ペアを正しく見つけ出すためにレコードの存在をチェックしないことにします
                                Dim FDEstimateRecordIsExist As Boolean = False
                                Dim IpFlgIsExist As Boolean = False
                                Dim IPflg As Integer = 0
                                Dim RoomID As Integer
                                RoomID = CIntSafty(D_C1(intCnt).RoomID)
                                Dim PairIpFlgUsed As Boolean = False
                                ' Each lookup also filters on IPflg equal to the line's RoomID
                                ' when that RoomID is positive. For example, RoomID 120 adds " AND
                                ' IPflg=120", while 0 adds no filter.
                                If KikiFlg = 1 Then
                                    If MainPN <> "" Then
                                        gcmdMstHinAuto.CommandText = "SELECT * FROM tblHinAddEstimate WHERE FD=1 AND GroupNo=" & L_W.PlanGroupNo _
                                         & " AND Hinban_Slave='" & Replace(moji, "'", "''") _
                                         & "' AND MainPN='" & Replace(MainPN, "'", "''") & "'"
                                        If RoomID > 0 Then gcmdMstHinAuto.CommandText &= " AND IPflg=" & RoomID
                                        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                                        If gdbRDMstHinAuto.HasRows Then
                                            gdbRDMstHinAuto.Read()
                                            FDEstimateRecordIsExist = True
                                            IpFlgIsExist = True
                                            ' Sets IPflg and PairIpFlgUsed from the matched row.
                                            ' The pair step below runs only when PairIpFlgUsed
                                            ' comes back True.
                                            FDEstimate_ReadPairIPflg(gdbRDMstHinAuto, IPflg, PairIpFlgUsed)
                                        End If
                                        gdbRDMstHinAuto.Close()
                                    End If
                                    ' This fallback drops the MainPN condition. It accepts a match
                                    ' only when exactly one row is returned, so an ambiguous part
                                    ' number yields no pair.
                                    If FDEstimateRecordIsExist = False Then
                                        gcmdMstHinAuto.CommandText = "SELECT * FROM tblHinAddEstimate WHERE FD=1 AND GroupNo=" & L_W.PlanGroupNo _
                                                    & " AND Hinban_Slave='" & Replace(moji, "'", "''") & "'"
                                        If RoomID > 0 Then gcmdMstHinAuto.CommandText &= " AND IPflg=" & RoomID
                                        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                                        If gdbRDMstHinAuto.HasRows Then
                                            gdbRDMstHinAuto.Read()
                                            ' A second successful Read means at least two
                                            ' candidate rows, so the part is treated as ambiguous
                                            ' and nothing is set.
                                            Dim fBadMainPN As Boolean = gdbRDMstHinAuto.Read()
                                            If Not fBadMainPN Then
                                                gdbRDMstHinAuto.Close()
                                                ' After the second Read returns False the reader has
                                                ' no current row, so the query is run again to read
                                                ' the single row's MainPN and IPflg.
                                                gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                                                gdbRDMstHinAuto.Read()
                                                FDEstimateRecordIsExist = True
                                                IpFlgIsExist = True
                                                MainPN = Trim(gdbRDMstHinAuto("MainPN").ToString)
                                                FDEstimate_ReadPairIPflg(gdbRDMstHinAuto, IPflg, PairIpFlgUsed)
                                            End If
                                        End If
                                        gdbRDMstHinAuto.Close()
                                    End If
                                    ' The opposite-side query (FD=2 here) is built on
                                    ' gcmdMstHinAuto before FDEstimate_SelectTargetHinban is
                                    ' called with the source part and IPflg. An empty result
                                    ' leaves the row unchanged.
                                    If FDEstimateRecordIsExist And PairIpFlgUsed Then
                                        gcmdMstHinAuto.CommandText = "SELECT Hinban_Slave FROM tblHinAddEstimate WHERE FD=2 AND GroupNo=" & L_W.PlanGroupNo
                                        If IpFlgIsExist And MainPN <> "" Then
                                            gcmdMstHinAuto.CommandText &= " AND MainPN='" & Replace(MainPN, "'", "''") & "'"
                                        End If
                                        If PairIpFlgUsed Then
                                            gcmdMstHinAuto.CommandText &= " AND IPflg=" & IPflg
                                        End If
                                        Dim TargetHinban As String = FDEstimate_SelectTargetHinban(moji, IPflg)
                                        If TargetHinban <> "" Then
                                            D_Opt(mtrNo).Bu_hinban = TargetHinban
                                            tanka = 0
                                            ' SetHinmeiTanka fills HinbanB with the paired part's
                                            ' name. The tanka it receives is not used afterwards,
                                            ' because the stored price comes from the tblBuzai
                                            ' row.
                                            Call SetHinmeiTanka(TargetHinban, tanka, HinbanB)
                                        End If
                                    End If
                                Else
                                    ' This mirrors the KikiFlg=1 path with the FD values swapped:
                                    ' the source part is searched as FD=2, and its pair as FD=1.
                                    If MainPN <> "" Then
                                        gcmdMstHinAuto.CommandText = "SELECT * FROM tblHinAddEstimate WHERE FD=2 AND GroupNo=" & L_W.PlanGroupNo _
                                         & " AND Hinban_Slave='" & Replace(moji, "'", "''") _
                                         & "' AND MainPN='" & Replace(MainPN, "'", "''") & "'"
                                        If RoomID > 0 Then gcmdMstHinAuto.CommandText &= " AND IPflg=" & RoomID
                                        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                                        If gdbRDMstHinAuto.HasRows Then
                                            gdbRDMstHinAuto.Read()
                                            FDEstimateRecordIsExist = True
                                            IpFlgIsExist = True
                                            FDEstimate_ReadPairIPflg(gdbRDMstHinAuto, IPflg, PairIpFlgUsed)
                                        End If
                                        gdbRDMstHinAuto.Close()
                                    End If
                                    If FDEstimateRecordIsExist = False Then
                                        gcmdMstHinAuto.CommandText = "SELECT * FROM tblHinAddEstimate WHERE FD=2 AND GroupNo=" & L_W.PlanGroupNo _
                                                   & " AND Hinban_Slave='" & Replace(moji, "'", "''") & "'"
                                        If RoomID > 0 Then gcmdMstHinAuto.CommandText &= " AND IPflg=" & RoomID
                                        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                                        If gdbRDMstHinAuto.HasRows Then
                                            gdbRDMstHinAuto.Read()
                                            Dim fBadMainPN As Boolean = gdbRDMstHinAuto.Read()
                                            If Not fBadMainPN Then
                                                gdbRDMstHinAuto.Close()
                                                gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                                                gdbRDMstHinAuto.Read()
                                                FDEstimateRecordIsExist = True
                                                IpFlgIsExist = True
                                                MainPN = Trim(gdbRDMstHinAuto("MainPN").ToString)
                                                FDEstimate_ReadPairIPflg(gdbRDMstHinAuto, IPflg, PairIpFlgUsed)
                                            End If
                                        End If
                                        gdbRDMstHinAuto.Close()
                                    End If
                                    If FDEstimateRecordIsExist And PairIpFlgUsed Then
                                        ' Pair side for this direction. The same rule applies:
                                        ' MainPN is added only when known, and IPflg only when the
                                        ' matched row supplied it.
                                        gcmdMstHinAuto.CommandText = "SELECT Hinban_Slave FROM tblHinAddEstimate WHERE FD=1 AND GroupNo=" & L_W.PlanGroupNo
                                        If IpFlgIsExist And MainPN <> "" Then
                                            gcmdMstHinAuto.CommandText &= " AND MainPN='" & Replace(MainPN, "'", "''") & "'"
                                        End If
                                        If PairIpFlgUsed Then
                                            gcmdMstHinAuto.CommandText &= " AND IPflg=" & IPflg
                                        End If
                                        Dim TargetHinban As String = FDEstimate_SelectTargetHinban(moji, IPflg)
                                        If TargetHinban <> "" Then
                                            D_Opt(mtrNo).Bu_hinban = TargetHinban
                                            tanka = 0
                                            Call SetHinmeiTanka(TargetHinban, tanka, HinbanB)
                                        End If
                                    End If
                                End If
                            End If
                            '05/03/06ED

                            D_Opt(mtrNo).Bu_hinban = Trim(gdbRD("HinbanB").ToString)
                            ' The stored part number is the trimmed tblBuzai value in every case.
                            ' From the pair lookup, only the name in HinbanB reaches the entry, by
                            ' replacing keisiki below.
                            D_Opt(mtrNo).keisiki = gdbRD("HinName").ToString

                            ' An empty HinbanB, meaning no pair was found or the name was blank,
                            ' keeps the tblBuzai HinName.
                            If HinbanB <> "" Then
                                D_Opt(mtrNo).keisiki = HinbanB
                            End If

                            '3 05/04/18
                            D_Opt(mtrNo).tanka = CalcTaskPrice(gdbRD("Tanka"))

                            'デフォルト単価を記録
                            D_Opt(mtrNo).tankaDef = gdbRD("Tanka")

                            ' RoomID and RoomIDSub are copied unchanged on this path. The
                            ' tblBuzaiK paths instead add 50 to RoomID and force RoomIDSub to 0.
                            D_Opt(mtrNo).daisu = gdbRD("Daisu")
                            D_Opt(mtrNo).Syu = gdbRD("Syu")
                            D_Opt(mtrNo).RoomID = gdbRD("RoomID")
                            '09/12/16ST
                            D_Opt(mtrNo).RoomIDSub = gdbRD("RoomIDSub")
                            D_Opt(mtrNo).Out_Flg = CIntSafty(gdbRD("Out_Flg").ToString)       '09/04/30

                            '09/08/26 CRAFT送信済みのOut_Flg=1の部材は個数0で送信する
                            D_Opt(mtrNo).daisuBak = gdbRD("Daisu")
                            ' daisuBak, set just above, still holds the table quantity when daisu
                            ' is zeroed here. For example, Daisu 3 with Out_Flg 1 stores daisu 0
                            ' and daisuBak 3.
                            If CIntSafty(gdbRD("Out_Flg").ToString) = 1 Then D_Opt(mtrNo).daisu = 0

                            ' Syu_Hand starts as a copy of the table's Syu.
                            D_Opt(mtrNo).Syu_Hand = CIntSafty(gdbRD("Syu").ToString)            '11/03/29 

                            ' There is no bound check. A 52nd entry in this branch overruns index
                            ' 50 and ends in the error handler.
                            mtrNo = mtrNo + 1
                        Else
                        End If
                    End While
                End If
                ' The reader is closed before gcmd runs its next query.
                gdbRD.Close()
            End If

            ' This test uses rec_no, not RoomID. The entries are appended after any tblBuzai
            ' entries, because mtrNo is not reset.
            If CIntSafty(D_C1(intCnt).rec_no) = 310 Then
                'パッキンの下地板
                gcmd.CommandText = "select * from tblBuzaiK WHERE RoomID=" & CIntSafty(D_C1(intCnt).rec_no) & " AND Syu<>0 ORDER BY Syu,HinbanB"
                gdbRD = gcmd.ExecuteReader

                If gdbRD.HasRows = False Then
                Else
                    While gdbRD.Read                        'BUHIN_DATA_2.MDB
                        ' Rows with zero quantity are kept only when Out_Flg is 1, and Syu 1 rows
                        ' are dropped when Dlen is 0. For example, Daisu 0 with Out_Flg 0 is
                        ' skipped, while Daisu 0 with Out_Flg 1 is kept with daisu 0.
                        If gdbRD("Daisu") = 0 And CIntSafty(gdbRD("Out_Flg").ToString) <> 1 Then
                        ElseIf gdbRD("Syu") = 1 And gdbRD("Dlen") = 0 Then
                        Else
                            intKKK = GetNoEstimate(gdbRD("HinbanB").ToString)
                            If intKKK = 1 Then
                                Continue While
                            End If

                            If Not IsDBNull(gdbRD("HinbanB")) Then
                                ' Null HinbanB and HinName become empty strings.
                                D_Opt(mtrNo).Bu_hinban = gdbRD("HinbanB")
                            Else
                                D_Opt(mtrNo).Bu_hinban = ""
                            End If
                            If Not IsDBNull(gdbRD("HinName")) Then
                                D_Opt(mtrNo).keisiki = gdbRD("HinName")
                            Else
                                D_Opt(mtrNo).keisiki = ""
                            End If
                            Dim strJig As String

                            ' A non-empty name from SetHinmei replaces the table HinName.
                            strJig = SetHinmei(gdbRD("HinbanB").ToString)
                            If strJig <> "" Then
                                D_Opt(mtrNo).keisiki = strJig
                            End If
                            '3 05/04/18
                            D_Opt(mtrNo).tanka = CalcTaskPrice(gdbRD("Tanka"))
                            'デフォルト単価を記録
                            D_Opt(mtrNo).tankaDef = gdbRD("Tanka")
                            D_Opt(mtrNo).daisu = gdbRD("Daisu")
                            D_Opt(mtrNo).Syu = gdbRD("Syu")
                            ' The 50 offset marks the tblBuzaiK origin of the entry, so room 310
                            ' is stored as RoomID 360.
                            D_Opt(mtrNo).RoomID = gdbRD("RoomID") + 50
                            '09/12/16ST
                            D_Opt(mtrNo).RoomIDSub = 0
                            D_Opt(mtrNo).Out_Flg = CIntSafty(gdbRD("Out_Flg").ToString)       '09/04/30

                            '09/08/26 CRAFT送信済みのOut_Flg=1の部材は個数0で送信する
                            D_Opt(mtrNo).daisuBak = gdbRD("Daisu")
                            If CIntSafty(gdbRD("Out_Flg").ToString) = 1 Then D_Opt(mtrNo).daisu = 0

                            D_Opt(mtrNo).Syu_Hand = CIntSafty(gdbRD("Syu").ToString)         '11/03/29 
                            ' This continues the same numbering as the tblBuzai loop, within the
                            ' same 51-slot limit.
                            mtrNo = mtrNo + 1
                        End If
                    End While
                End If
                ' The reader is closed before the function returns its count.
                gdbRD.Close()
            End If

        Else
            '08/12/19 ic ここから
            ReDim D_Opt(100)
            ' This branch allows 101 entries (indices 0 to 100), shared by all the room IDs read
            ' below.
            ReDim P_D2(100)

            Call D_init(9)

            Debug.Print(D_C1(intCnt).strHontID)
            ' A blank ID list falls back to the line's own rec_no. The value is written back into
            ' D_C1, so later calls see it as already set.
            If D_C1(intCnt).strHontID = "" Then
                D_C1(intCnt).strHontID = D_C1(intCnt).rec_no
            End If

            Dim intTemp As Short
            Dim strTemp As String() = {}
            Dim i2 As Short = 0
            Dim CalcRoomID As Short = 0

            ' intTemp is the number of IDs split out. Each ID is queried in turn, and the entries
            ' accumulate in one run of mtrNo.
            intTemp = SplitStringByDelimiter(D_C1(intCnt).strHontID, strTemp, ",")

            For i2 = 0 To intTemp - 1
                ' An ID that is not numeric makes CShort raise an error, which leaves through the
                ' error handler with no count returned.
                CalcRoomID = CShort(strTemp(i2))

                Dim BuzaiSyu As String = " AND Syu<>0"
                ' For room IDs 300 to 399, Syu values 100 to 102 are excluded on top of zero and
                ' negatives. For example, room 305 keeps Syu 99 and 103 but drops 101, while room
                ' 250 drops only Syu 0.
                If CalcRoomID >= 300 And CalcRoomID < 400 Then BuzaiSyu = " AND Syu>0 AND (Syu<100 OR Syu>102)"
                gcmd.CommandText = "select * from tblBuzaiK WHERE RoomID=" & CalcRoomID & BuzaiSyu & " ORDER BY Syu,HinbanB"
                gdbRD = gcmd.ExecuteReader

                If gdbRD.HasRows = False Then
                Else
                    While gdbRD.Read                        'BUHIN_DATA_2.MDB
                        '09/11/16 ST StockPlanの部材状態(OLD)ならOld版を使う
                        If CIntSafty(D_C1(intCnt).rec_no) < 310 Or CIntSafty(D_C1(intCnt).rec_no) >= 1000 Then
                            ' When mintOldData is 1, every row is copied except Syu 1 rows with a
                            ' zero price. No SW, text or GetNoEstimate filtering is applied.
                            If mintOldData = 1 Then
                                If gdbRD("Syu") = 1 And gdbRD("Tanka") = 0 Then
                                Else
                                    If IsDBNull(gdbRD("HinbanB")) = False Then
                                        D_Opt(mtrNo).Bu_hinban = gdbRD("HinbanB")
                                    Else
                                        D_Opt(mtrNo).Bu_hinban = ""
                                    End If
                                    If IsDBNull(gdbRD("HinName")) = False Then
                                        D_Opt(mtrNo).keisiki = gdbRD("HinName")
                                    Else
                                        D_Opt(mtrNo).keisiki = ""
                                    End If
                                    D_Opt(mtrNo).tanka = CalcTaskPrice(gdbRD("Tanka"))
                                    D_Opt(mtrNo).tankaDef = gdbRD("Tanka")
                                    D_Opt(mtrNo).daisu = gdbRD("Daisu")
                                    D_Opt(mtrNo).Syu = gdbRD("Syu")
                                    D_Opt(mtrNo).RoomID = gdbRD("RoomID") + 50
                                    '09/12/16ST
                                    D_Opt(mtrNo).RoomIDSub = 0
                                    D_Opt(mtrNo).Out_Flg = CIntSafty(gdbRD("Out_Flg").ToString)       '09/04/30

                                    '09/08/26 CRAFT送信済みのOut_Flg=1の部材は個数0で送信する
                                    D_Opt(mtrNo).daisuBak = gdbRD("Daisu")
                                    If CIntSafty(gdbRD("Out_Flg").ToString) = 1 Then D_Opt(mtrNo).daisu = 0

                                    D_Opt(mtrNo).Syu_Hand = CIntSafty(gdbRD("Syu").ToString)         '11/03/29 
                                    mtrNo = mtrNo + 1
                                End If
                            Else
                                'strHontID
                                Select Case gdbRD("Syu")
                                    ' In the newer data, Syu 1 and 8 rows are never listed.
                                    Case 1, 8
                                    Case Else
                                        intFlg = 0
                                        ' SW parts are dropped only while gintSwFlg is 1.
                                        If gintSwFlg = 1 Then       'SWはでてこない
                                            intKikiFlg = GetKikiFlg_N(gdbRD("HinbanB").ToString)
                                            If IsSW(intKikiFlg) = 1 Then
                                                intFlg = 1
                                            End If
                                        End If

                                        '燃焼ファンにノーマルが無かったのでここに書く-------------
                                        Dim NewHin As String = gdbRD("HinbanB").ToString
                                        If IsDBNull(gdbRD("HinbanB")) = False Then
                                            ' Part numbers containing "グリルなし" are always dropped.
                                            ' NewHin is "" for a null HinbanB, so this test cannot
                                            ' match one.
                                            If (NewHin.IndexOf("グリルなし") >= 0) Then
                                                intFlg = 1
                                            End If
                                        End If
                                        intKKK = GetNoEstimate(gdbRD("HinbanB").ToString)
                                        If intKKK = 1 Then
                                            intFlg = 1
                                        End If
                                        ' Only rows that passed all three filters take a slot.
                                        ' This path keeps the table HinName and does not call
                                        ' SetHinmei.
                                        If intFlg = 0 Then
                                            If IsDBNull(gdbRD("HinbanB")) = False Then
                                                D_Opt(mtrNo).Bu_hinban = gdbRD("HinbanB")
                                            Else
                                                D_Opt(mtrNo).Bu_hinban = ""
                                            End If
                                            If IsDBNull(gdbRD("HinName")) = False Then
                                                D_Opt(mtrNo).keisiki = gdbRD("HinName")
                                            Else
                                                D_Opt(mtrNo).keisiki = ""
                                            End If
                                            '3 05/04/18
                                            D_Opt(mtrNo).tanka = CalcTaskPrice(gdbRD("Tanka"))
                                            'デフォルト単価を記録
                                            D_Opt(mtrNo).tankaDef = gdbRD("Tanka")
                                            D_Opt(mtrNo).daisu = gdbRD("Daisu")
                                            D_Opt(mtrNo).Syu = gdbRD("Syu")
                                            D_Opt(mtrNo).RoomID = gdbRD("RoomID") + 50
                                            '09/12/16ST
                                            D_Opt(mtrNo).RoomIDSub = 0
                                            D_Opt(mtrNo).Out_Flg = CIntSafty(gdbRD("Out_Flg").ToString)       '09/04/30

                                            '09/08/26 CRAFT送信済みのOut_Flg=1の部材は個数0で送信する
                                            D_Opt(mtrNo).daisuBak = gdbRD("Daisu")
                                            If CIntSafty(gdbRD("Out_Flg").ToString) = 1 Then D_Opt(mtrNo).daisu = 0

                                            D_Opt(mtrNo).Syu_Hand = CIntSafty(gdbRD("Syu").ToString)         '11/03/29 
                                            mtrNo = mtrNo + 1
                                        End If
                                End Select
                            End If
                        Else
                            ' For rec_no 310 to 999, the rules are the same as the rec_no 310
                            ' block above, except zero-quantity rows are not filtered out.
                            If gdbRD("Syu") = 1 And gdbRD("Dlen") = 0 Then
                                Continue While
                            End If

                            'KKK 追加
                            intKKK = GetNoEstimate(gdbRD("HinbanB").ToString)
                            If intKKK = 1 Then
                                Continue While
                            End If

                            If Not IsDBNull(gdbRD("HinbanB")) Then
                                D_Opt(mtrNo).Bu_hinban = gdbRD("HinbanB")
                            Else
                                D_Opt(mtrNo).Bu_hinban = ""
                            End If
                            If Not IsDBNull(gdbRD("HinName")) Then
                                D_Opt(mtrNo).keisiki = gdbRD("HinName")
                            Else
                                D_Opt(mtrNo).keisiki = ""
                            End If
                            ' As in the 310 block, a non-empty SetHinmei name overrides HinName.
                            Dim strJig As String = SetHinmei(gdbRD("HinbanB").ToString)
                            If strJig <> "" Then
                                D_Opt(mtrNo).keisiki = strJig
                            End If
                            '3 05/04/18
                            D_Opt(mtrNo).tanka = CalcTaskPrice(gdbRD("Tanka"))
                            'デフォルト単価を記録
                            D_Opt(mtrNo).tankaDef = gdbRD("Tanka")
                            D_Opt(mtrNo).daisu = gdbRD("Daisu")
                            D_Opt(mtrNo).Syu = gdbRD("Syu")
                            ' Here too, 50 is added to the room ID read from tblBuzaiK and
                            ' RoomIDSub is cleared.
                            D_Opt(mtrNo).RoomID = gdbRD("RoomID") + 50
                            '09/12/16ST
                            D_Opt(mtrNo).RoomIDSub = 0
                            D_Opt(mtrNo).Out_Flg = CIntSafty(gdbRD("Out_Flg").ToString)       '09/04/30

                            '09/08/26 CRAFT送信済みのOut_Flg=1の部材は個数0で送信する
                            D_Opt(mtrNo).daisuBak = gdbRD("Daisu")
                            If CIntSafty(gdbRD("Out_Flg").ToString) = 1 Then D_Opt(mtrNo).daisu = 0

                            D_Opt(mtrNo).Syu_Hand = CIntSafty(gdbRD("Syu").ToString)         '11/03/29 
                            mtrNo = mtrNo + 1
                        End If
                    End While
                End If
                ' Closing the reader is required before the next room ID's query runs on gcmd.
                gdbRD.Close()
            Next i2
        End If

        ' This returns the count directly. The function's own return variable is never assigned,
        ' which matters for the error path.
        Return mtrNo
        '08/12/19 ic ここまで
        On Error GoTo 0
        Exit Function

Err_Renamed:

        ' This specific error number only switches error handling off, and the call then returns
        ' the unassigned function value.
        If Err.Number = -2147217865 Then   'npe対応
            On Error GoTo 0
        Else
            With Err
                '1 05/01/17
                If ErrMsg(.Number, "Get_D_OptData") Then
                    On Error GoTo 0
                    Resume Next
                End If
            End With
            On Error GoTo 0
        End If

        ' Returns the never-assigned function variable, so an error path gives the caller Nothing
        ' instead of a count.
        Return Get_D_OptData
    End Function
#End Region


End Module
