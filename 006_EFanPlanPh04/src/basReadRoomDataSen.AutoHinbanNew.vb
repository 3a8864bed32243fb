' Fills equipment rows through SenHinbanAutoNew for each area, using the rule rows of tblHinAuto
' for the current plan group and button. It first decides which "mescN" column of the mesc table
' applies to the plan group and loads the mesc table into memory. For each area it then reloads
' the rules into flexAuto, tries the rules whose column 6 is 0 against that area's flexSelect
' rows, and calls CalcEffect to compare the area's EffectQ with its NeedQ. A second pass applies
' the rules whose column 6 is 1 to flexOther rows. Column 18 of flexAuto carries each rule's state
' between iterations, while column 48 of flexSelect and column 29 of flexOther mark rows as done.
Partial Module basReadRoomDataSen
    Sub AutoHinbanNew()

        Dim intLoop As Short
        Dim strHold As String
        Dim dblArea, dblArea_All, dblCapacity, dblAirPaQ, dblFuriAreaQ, dblFuriPaQ, dblCapacity_All, dblAirPaQ_All As Double
        Dim intBaseRec(10), intBasePQSUM(10) As Short
        Dim intRow, intCol As Short
        Dim cellA As DataGridViewCell : Dim rowA As DataGridViewRow

        Dim intloop2, intSelectRow, intOtherRow As Short
        Dim intAirFlg, intAirPaQ, intAirIn_Out As Short
        Dim intAirInNo, intAirPaNo, intAirSend As Short
        Dim intFuriAreaNo, intFuriAreaQ, intFuriPaNo As Short
        Dim strMainHinban As String
        Dim intMaxPaQ As Short
        Dim intPaQty As Short
        Dim intPQSum As Short
        Dim sinMaxRef, sinSUMRef As Single
        Dim strMesc As String
        Dim intMesc As Short
        Dim intKiki_flg As Short
        Dim intJudge_flg As Short
        Dim intMescQty As Short
        Dim intouchar2 As String
        Dim intouchar3 As String
        Dim strAirInHinban As String = ""
        Dim intAirInQty As Short = 0
        Dim intRec As Short = 0
        Dim intNowBaseFlg As Short = 0
        Dim listMesc As New List(Of MescRecord)
        Dim intNo As Integer = 0
        Dim listText As New List(Of String)
        Dim intCntMesc As Integer = 1
        Dim intIdx As Integer
        Dim strFieldName As String
        Dim intOrdinal As Integer

        Dim tmpMesc As MescRecord
        Dim intMsec As Short = 0
        Dim intFieldLoop As Short
        Dim intAreaNo As Short
        Dim intOtherAreaNo, intOtherSelRow As Short
        Dim strSubHinban As String = ""


        'gcmdMstHinAuto（宣言部から移設）
        If L_W.PlanGroupNo = 1 Then
            ' Group 1 reads its rules from the PES connection and uses the mesc1 column. Every
            ' other group uses the SP connection and looks up its column name.
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            strMesc = "mesc1"
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            ' Only the first matching row is read, because the loop exits after one Read; a group
            ' with no row falls back to mesc1. The name picked here must be "mesc" followed by a
            ' number, because the later lookups take Substring(4) and convert it with CInt.
            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()

            If gdbRDMstHinAuto.HasRows Then
                While gdbRDMstHinAuto.Read
                    strMesc = gdbRDMstHinAuto("mesc")
                    Exit While
                End While
            Else
                strMesc = "mesc1"
            End If
            gdbRDMstHinAuto.Close()

            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If


        ' Loads the whole mesc table once, ordered by MainPN, so the area loops can check assigned
        ' part numbers in memory instead of querying for each row.
        gcmdMstHinAuto.CommandText = "select * from mesc order by MainPN"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()

        If gdbRDMstHinAuto.HasRows Then
            ' Probes mesc1, mesc2 and so on with GetOrdinal until a name is missing. The missing
            ' name raises an error, which Resume Next turns into a nonzero Err.Number, and that
            ' ends the loop. For a table with columns mesc1 to mesc4, listText ends as those four
            ' names and intCntMesc as 5.
            On Error Resume Next
            Do
                '-- フィールド名を生成
                strFieldName = "mesc" & intCntMesc.ToString

                '-- Ordinalを取得
                intOrdinal = gdbRDMstHinAuto.GetOrdinal(strFieldName)

                'フィールドがなくなったら終わる
                If Err.Number Then
                    '-- エラークリア
                    Err.Clear()
                    '--
                    Exit Do
                End If

                '-- フィールド名をList(Of String)オブジェクトに追加する
                listText.Add(strFieldName)

                '-- カウントインクリメント
                intCntMesc = intCntMesc + 1
            Loop
            ' Restores normal error handling so that a failure while reading the records is not
            ' silently skipped.
            On Error GoTo 0

            'Ordinalの数だけループ
            Do While gdbRDMstHinAuto.Read

                ' Each record holds the trimmed MainPN and its mesc values in listText order, so
                ' strMescNo(n - 1) is the value of column mescn.
                tmpMesc = New MescRecord
                tmpMesc.strMainHinban = Trim(gdbRDMstHinAuto("MainPN").ToString)

                For intIdx = 0 To listText.Count - 1
                    tmpMesc.strMescNo.Add(Trim(gdbRDMstHinAuto(listText.Item(intIdx)).ToString))
                Next

                '-- MescRecordオブジェクトをList(Of MescRecord)オブジェクトに追加する
                listMesc.Add(tmpMesc)

            Loop

            ' From here to the end of the procedure, runtime errors are skipped. A failing
            ' statement leaves its target unchanged and execution continues with the next line.
            On Error Resume Next

        Else    '2023/12/13
            ' With an empty mesc table, a single record with the one value "1" is added so that
            ' listMesc is never empty.
            tmpMesc = New MescRecord
            tmpMesc.strMainHinban = "??????"
            tmpMesc.strMescNo.Add("1")
            listMesc.Add(tmpMesc)
        End If
        gdbRDMstHinAuto.Close()

        ' Each area repeats the full rule pass and reloads flexAuto from the database, so the
        ' column 18 states set for one area do not carry into the next.
        For intAreaNo = 1 To gintMaxAreaNo
            dblCapacity = 0 : dblFuriAreaQ = 0 : dblAirPaQ = 0
            dblFuriPaQ = 0 : dblCapacity_All = 0 : dblAirPaQ_All = 0
            On Error Resume Next
            dblCapacity_All = frmMain.flexAreaCalc.Item(8, 10) '機器能力計
            dblAirPaQ_All = frmMain.flexAreaCalc.Item(10, 10) '換気回数計


            If L_W.PlanGroupNo = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If

            '機種一覧表データベースを利用する
            gcmdMstHinAuto.CommandText = "select * from tblHinAuto WHERE GroupNo=" & L_W.PlanGroupNo & " AND ButtonNo=" & L_W.PlanNo & " ORDER BY RecNo"

            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()


            '表の初期化
            frmMain.flexAuto.ColumnCount = 0
            ' Clearing columns and rows before each area keeps rules from the previous area out of
            ' the grid.
            frmMain.flexAuto.Rows.Clear()

            If gdbRDMstHinAuto.HasRows Then                  '該当データがある時

                ' Grid columns take the field names of the query, so the column indexes used below
                ' follow the field order of tblHinAuto.
                For intFieldLoop = 0 To gdbRDMstHinAuto.FieldCount - 1

                    '機種一覧表の内容を設定 
                    frmMain.flexAuto.Columns.Add("Column" & intFieldLoop + 1, gdbRDMstHinAuto.GetName(intFieldLoop))

                Next

                rowA = frmMain.flexAuto.Rows(0)

                ' intCol is the row index being filled. DataGridView.Item takes (column, row), the
                ' opposite order to flexSelect and flexOther below, which take (row, column).
                intRow = 1 : intCol = 0


                'データベースを最後までループ
                While gdbRDMstHinAuto.Read

                    ' Each record adds a grid row, and its field values are written into it as
                    ' strings, so the numeric reads below go through CIntSafty or implicit
                    ' conversion.
                    frmMain.flexAuto.Rows.Add()
                    intRow = 0

                    '設定可能数分のみループ
                    For intFieldLoop = 0 To gdbRDMstHinAuto.FieldCount - 1

                        '機種一覧表の内容を設定
                        frmMain.flexAuto.Item(intFieldLoop, intCol).Value = gdbRDMstHinAuto(intFieldLoop).ToString

                    Next

                    intCol = intCol + 1

                End While
            End If


            gdbRDMstHinAuto.Close()


            ' After the field loop, intFieldLoop equals FieldCount, so the extra "chk" column
            ' lands right after the last database field. Column 18 holds each rule's state below:
            ' -1 means skip, 0 means undecided, 1 means tried without success, 2 means a part was
            ' assigned and 3 means the requirement was met.
            frmMain.flexAuto.Columns.Add("Column" & intFieldLoop + 1, "chk")


            ' Resets every per-rule variable so that no value from the previous area leaks into
            ' this one.
            dblCapacity = 0 : dblFuriAreaQ = 0 : dblAirPaQ = 0
            dblFuriPaQ = 0 : dblCapacity_All = 0 : dblAirPaQ_All = 0
            intFuriAreaNo = 0 : intAirInNo = 0 : intAirPaNo = 0 : intAirInQty = 0
            intAirFlg = 0 : intAirPaQ = 0 : intAirIn_Out = 0
            intFuriPaNo = 0 : intFuriAreaQ = 0
            intAirSend = 0
            sinMaxRef = 0 : sinSUMRef = 0
            strMainHinban = ""
            intMaxPaQ = 0 : intPaQty = 0 : intPQSum = 0
            intMesc = 0
            intJudge_flg = 0
            intKiki_flg = 0 : intloop2 = 0
            intOtherRow = 0 : intOtherAreaNo = 0 : intOtherSelRow = 0
            intAirInNo = 0
            intAirPaNo = 0
            strAirInHinban = ""
            strSubHinban = ""
            intMsec = 0
            '機器能力
            dblCapacity = Convert.ToDouble(Area_Data(intAreaNo - 1).Capacity)
            '換気回数Q入力値
            dblAirPaQ = Convert.ToDouble(Area_Data(intAreaNo - 1).NeedQ)


            ' The first pass handles rules whose column 6 is 0, against the flexSelect rows of the
            ' current area. The bound Count - 2 leaves out the grid's final row.
            For intSelectRow = 0 To frmMain.flexAuto.Rows.Count - 2
                '----2016/10 2016_1029以降
                If CIntSafty(frmMain.flexAuto.Item(6, intSelectRow).Value) = 0 Then ' Qhi（含む） = 0 の場合

                    ' A rule already marked -1 by an earlier rule in this area is skipped
                    ' entirely.
                    If frmMain.flexAuto.Item(18, intSelectRow).Value = -1 Then 'フラグにより不要(pesでも対応は↓と異なる)
                    Else

                        intAirFlg = CIntSafty(frmMain.flexAuto.Item(2, intSelectRow).Value) '換気用途Noを取得
                        intAirPaQ = CIntSafty(frmMain.flexAuto.Item(5, intSelectRow).Value) 'PaQtyを取得
                        intAirIn_Out = CIntSafty(frmMain.flexAuto.Item(6, intSelectRow).Value) '給排気区分を取得
                        intAirSend = CIntSafty(frmMain.flexAuto.Item(7, intSelectRow).Value) '送り連動を取得
                        intAirInNo = CIntSafty(frmMain.flexAuto.Item(8, intSelectRow).Value) '送り品番のNoを取得
                        intAirInQty = CIntSafty(frmMain.flexAuto.Item(9, intSelectRow).Value) '送り風量を取得
                        intAirPaNo = CIntSafty(frmMain.flexAuto.Item(10, intSelectRow).Value) '排気品番のNoを取得
                        intFuriAreaNo = CIntSafty(frmMain.flexAuto.Item(11, intSelectRow).Value) '振移元エリアNoを取得
                        intFuriAreaQ = CIntSafty(frmMain.flexAuto.Item(12, intSelectRow).Value) '振移元風量を取得
                        intFuriPaNo = CIntSafty(frmMain.flexAuto.Item(13, intSelectRow).Value) '排気品番Noを取得
                        strMainHinban = Trim(frmMain.flexAuto.Item(14, intSelectRow).Value) '主品番を取得
                        strAirInHinban = Trim(frmMain.flexAuto.Item(16, intSelectRow).Value) '送り品番を取得
                        strSubHinban = Trim(frmMain.flexAuto.Item(15, intSelectRow).Value)
                        intMsec = CIntSafty(frmMain.flexAuto.Item(17, intSelectRow).Value)

                        ' mintJudge_flg, taken from column 13, decides whether a successful
                        ' assignment is followed by the exhaust link-count check or the supply
                        ' airflow check. setNowBaseFlg receives 0 in this pass and 1 in the
                        ' second.
                        mintJudge_flg = intFuriPaNo
                        intNowBaseFlg = 0
                        Call setNowBaseFlg(intNowBaseFlg)


                        ' intLoop starts at 2 and is incremented before the bound check, so
                        ' flexSelect rows 3 to the last are scanned. Setting intLoop to the last
                        ' row ends the scan on the next pass.
                        intLoop = 2
                        Do
                            intLoop = intLoop + 1
                            If intLoop > frmMain.flexSelect.Rows.Count - 1 Then
                                Exit Do
                            End If

                            intKiki_flg = 0

                            ' A row belongs to this area when column 49 equals the area number.
                            ' Rows with 0 in column 49 count as belonging to area 1.
                            If ((intAreaNo = CIntSafty(frmMain.flexSelect.Item(intLoop, 49))) Or
                                ((intAreaNo = 1) And CIntSafty(frmMain.flexSelect.Item(intLoop, 49)) = 0)) Then

                                ' Column 45 must match the rule's PaQty, and column 47 must match
                                ' its FuriAreaQ; a rule FuriAreaQ of 0 accepts any value.
                                If (intAirPaQ = frmMain.flexSelect.Item(intLoop, 45)) Then

                                    ' Only writes diagnostic output and changes no state.
                                    If (frmMain.flexSelect.Item(intLoop, 10) >= 164) And
                                        (frmMain.flexSelect.Item(intLoop, 10) <= 170) Then
                                        Debug.Print(frmMain.flexSelect.Item(intLoop, 47))
                                    End If

                                    If (intFuriAreaQ = 0) _
                                        Or (intFuriAreaQ = frmMain.flexSelect.Item(intLoop, 47)) Then

                                        ' With AirSend 1, a row qualifies only when column 46 is
                                        ' 2. Otherwise column 46 must be 50 or more, and an
                                        ' AirInQty of 1, 2 or 3 replaces that result with whether
                                        ' it matches mTarKikiBaseFlg.AirInType (Qhi, Qmid or Qlo).
                                        ' A column 46 of 2 still disqualifies at the end. Example:
                                        ' column 46 = 40, AirInQty 2 and AirInType AirInQmid give
                                        ' 1.
                                        If intAirSend = 1 Then '送り区分取得

                                            If frmMain.flexSelect.Item(intLoop, 46) = 2 Then   'フラグ temp
                                                intKiki_flg = 1
                                            End If

                                        Else

                                            If frmMain.flexSelect.Item(intLoop, 10) >= 164 Then   'フラグ temp変更前
                                                Debug.Print(frmMain.flexSelect.Item(intLoop, 10))
                                            End If

                                            If frmMain.flexSelect.Item(intLoop, 46) >= 50 Then
                                                intKiki_flg = 1
                                            End If
                                            ' AirInQty values outside 1 to 3, including 99, leave
                                            ' the column 46 result unchanged.
                                            If (intAirInQty >= 1) And (intAirInQty <= 3) Then

                                                Select Case mTarKikiBaseFlg.AirInType
                                                    '送り用品番Noの取得
                                                    Case enumAirIn.AirInQhi
                                                        If intAirInQty = 1 Then          '給気用品番NOがQ-hi（含む）の場合
                                                            intKiki_flg = 1
                                                        Else
                                                            intKiki_flg = 0
                                                        End If
                                                    Case enumAirIn.AirInQmid
                                                        If intAirInQty = 2 Then          '給気用品番NOがQ-mid（含む）の場合
                                                            intKiki_flg = 1
                                                        Else
                                                            intKiki_flg = 0
                                                        End If
                                                    Case enumAirIn.AirInQlo
                                                        If intAirInQty = 3 Then         '給気用品番NOがQ-low（含む）の場合
                                                            intKiki_flg = 1
                                                        Else
                                                            intKiki_flg = 0
                                                        End If
                                                End Select
                                            End If
                                            If frmMain.flexSelect.Item(intLoop, 46) = 2 Then
                                                intKiki_flg = 0
                                            End If

                                        End If

                                        ' When the rule points at another rule through AirPaNo and
                                        ' FuriAreaNo is 1, it is dropped and marked -1 once that
                                        ' other rule has reached state 2 or 3.
                                        If (intAirPaNo > 0) And (intFuriAreaNo = 1) Then
                                            If frmMain.flexAuto.Item(18, intAirPaNo - 1).Value >= 2 Then
                                                intKiki_flg = 0
                                                frmMain.flexAuto.Item(18, intSelectRow).Value = -1
                                            End If
                                        End If

                                        ' A positive column 48 keeps the row from being
                                        ' reassigned. The loop after the rule pass sets column 48
                                        ' to 1 for every row of the area that still has 0.
                                        If frmMain.flexSelect.Item(intLoop, 48) > 0 Then
                                            intKiki_flg = 0
                                        End If

                                        If intKiki_flg = 1 Then
                                            ' An AirInQty of 99 asks SenHinbanAutoNew for "Q-hi"
                                            ' instead of the rule's main part number. flexSelect
                                            ' rows are passed with -1 and flexOther rows with 1.
                                            If intAirInQty = 99 Then
                                                Call SenHinbanAutoNew(frmMain.flexSelect, frmMain.flexHinban, intLoop, -1, "Q-hi", strSubHinban, intMsec, strMesc, listMesc)
                                            Else
                                                Call SenHinbanAutoNew(frmMain.flexSelect, frmMain.flexHinban, intLoop, -1, strMainHinban, strSubHinban, intMsec, strMesc, listMesc)
                                            End If

                                            Dim intCnt As Integer
                                            Dim bolfound As Boolean = False
                                            Dim strHinban As String
                                            Dim strEng As String
                                            Dim intCntMesc2 As Integer
                                            Dim strMesc2 As String

                                            '送風機は採用しない（出力エリア）
                                            For intCnt = 0 To listMesc.Count - 1
                                                strHinban = frmMain.flexSelect.Item(intLoop, 23)
                                                strEng = strMesc.Substring(4)
                                                intCntMesc2 = CInt(strEng)
                                                strMesc2 = listMesc.Item(intCnt).strMescNo(intCntMesc2 - 1)
                                                If listMesc.Item(intCnt).strMainHinban = strHinban Then
                                                    If strMesc2 = "1" Then
                                                        bolfound = True
                                                        intKiki_flg = 0
                                                        Exit For
                                                    End If
                                                End If
                                            Next

                                            ' A non-empty column 23 means the row now carries a
                                            ' part number, so the rule moves to state 2 before the
                                            ' checks that may raise it to 3.
                                            If frmMain.flexSelect.Item(intLoop, 23) <> "" Then
                                                '2019フラグ
                                                frmMain.flexAuto.Item(18, intSelectRow).Value = 2

                                                If mintJudge_flg = 1 Then
                                                    If intAirSend = 1 Then  '排気

                                                        ' For an exhaust rule, the requirement counts as met
                                                        ' when column 14 is not above column 17, for example
                                                        ' 3 against 4. Later rules with the same AirInNo and
                                                        ' 0 in columns 6 and 7 are then marked -1 so they
                                                        ' are skipped.
                                                        sinMaxRef = frmMain.flexSelect.Item(intLoop, 17)
                                                        sinSUMRef = frmMain.flexSelect.Item(intLoop, 14) '最大連動台数

                                                        If sinSUMRef <= sinMaxRef Then  '風量（連動台数）確認

                                                            frmMain.flexAuto.Item(18, intSelectRow).Value = 3

                                                            For intloop2 = intSelectRow + 1 To frmMain.flexAuto.Rows.Count - 2

                                                                If intAirInNo = CIntSafty(frmMain.flexAuto.Item(8, intloop2).Value) Then

                                                                    If CIntSafty(frmMain.flexAuto.Item(6, intloop2).Value) = 0 Then

                                                                        If CIntSafty(frmMain.flexAuto.Item(7, intloop2).Value) = 0 Then

                                                                            frmMain.flexAuto.Item(18, intloop2).Value = -1 'フラグ   

                                                                        End If

                                                                    End If

                                                                End If

                                                            Next        'For intloop2

                                                        End If

                                                    End If

                                                    ' For a supply rule with PaQty 6 and a supply part
                                                    ' number, the partner is the first flexOther row
                                                    ' whose column 15 equals this row's column 10 and
                                                    ' whose column 24 equals its column 41. That row
                                                    ' receives strAirInHinban.
                                                    If intAirSend = 0 Then '給気

                                                        If (intAirPaQ = 6) Then

                                                            If Not (strAirInHinban = "") Then

                                                                intOtherRow = CIntSafty(frmMain.flexSelect.Item(intLoop, 10))
                                                                intOtherAreaNo = CIntSafty(frmMain.flexSelect.Item(intLoop, 41))

                                                                intOtherSelRow = 0

                                                                For intloop2 = 1 To frmMain.flexOther.Rows.Count - 1
                                                                    If CIntSafty(frmMain.flexOther.Item(intloop2, 15)) = intOtherRow Then
                                                                        If CIntSafty(frmMain.flexOther.Item(intloop2, 24)) = intOtherAreaNo Then
                                                                            intOtherSelRow = intloop2
                                                                            Exit For
                                                                        End If
                                                                    End If
                                                                Next

                                                                If intOtherSelRow > 0 Then Call SenHinbanAutoNew(frmMain.flexOther, frmMain.flexHinban, intOtherSelRow, 1, strAirInHinban, strSubHinban, intMsec, strMesc, listMesc)

                                                            End If
                                                        End If

                                                        ' Runs CalcEffect, then compares the area's EffectQ
                                                        ' with NeedQ (dblAirPaQ). When EffectQ reaches
                                                        ' NeedQ, for example 120 against 100, the rule
                                                        ' reaches state 3, later rules with 0 in columns 6
                                                        ' to 9 are marked -1, and the flexSelect scan ends.
                                                        Call CalcEffect()

                                                        sinMaxRef = Convert.ToSingle(Area_Data(intAreaNo - 1).EffectQ)
                                                        If sinMaxRef >= dblAirPaQ Then  '風量（連動台数）確認
                                                            frmMain.flexAuto.Item(18, intSelectRow).Value = 3

                                                            For intloop2 = intSelectRow + 1 To frmMain.flexAuto.Rows.Count - 2

                                                                If CIntSafty(frmMain.flexAuto.Item(8, intloop2).Value) = 0 Then

                                                                    If CIntSafty(frmMain.flexAuto.Item(9, intloop2).Value) = 0 Then

                                                                        If CIntSafty(frmMain.flexAuto.Item(7, intloop2).Value) = 0 Then

                                                                            If CIntSafty(frmMain.flexAuto.Item(6, intloop2).Value) = 0 Then
                                                                                frmMain.flexAuto.Item(18, intloop2).Value = -1 'フラグ
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            Next

                                                            ' Setting intLoop to the last row index makes the
                                                            ' increment at the top of the Do loop exceed the
                                                            ' bound. For example, 10 rows give 9, then 10, which
                                                            ' ends the scan.
                                                            intLoop = frmMain.flexSelect.Rows.Count - 1

                                                        End If


                                                    End If '給排気区分

                                                End If          '流用判断フラグ

                                            End If      '該当品番あり

                                        End If          '機器マスタ

                                    End If      '給排気区分

                                End If      '換気用途Noを確認

                            End If          '対象のエリアのデータか？


                        Loop


                        ' A rule left at 0 after the scan is marked 1, so it reads as tried for
                        ' this area.
                        If CIntSafty(frmMain.flexAuto.Item(18, intSelectRow).Value) = 0 Then
                            frmMain.flexAuto.Item(18, intSelectRow).Value = 1
                        End If
                    End If
                End If
            Next intSelectRow


            '-----------------------------------------
            For intLoop = 3 To frmMain.flexSelect.Rows.Count - 1

                ' Every row of this area still at 0 in column 48 is marked 1, so it counts as
                ' processed.
                If ((intAreaNo = CIntSafty(frmMain.flexSelect.Item(intLoop, 49))) Or
                            ((intAreaNo = 1) And CIntSafty(frmMain.flexSelect.Item(intLoop, 49)) = 0)) Then

                    If frmMain.flexSelect.Item(intLoop, 48) = 0 Then
                        frmMain.flexSelect.Item(intLoop, 48) = 1
                    End If          '計量値

                End If      '対象のエリアのデータか？

            Next intLoop

            ' Recomputes the totals with all of the area's assignments in place, then selects row
            ' 3 across every column of flexSelect.
            Call CalcEffect()

            frmMain.flexSelect.Row = 3
            frmMain.flexSelect.RowSel = 3
            frmMain.flexSelect.Col = 0
            frmMain.flexSelect.ColSel = frmMain.flexSelect.Cols.Count - 1


        Next        '対象エリア


        '交換エリア（給気）

        For intSelectRow = 0 To frmMain.flexAuto.Rows.Count - 2
            '----2016/10 2016_1029以降

            If CIntSafty(frmMain.flexAuto.Item(6, intSelectRow).Value) = 1 Then ' Qhi（含む） = 1 の場合

                ' The second pass runs once after all areas, using flexAuto as loaded for the last
                ' area. It applies rules whose column 6 is 1 to every flexOther row with no area
                ' filter, skipping rules already marked -1.
                If frmMain.flexAuto.Item(18, intSelectRow).Value = -1 Then 'フラグにより不要(pesでも対応は↓と異なる)
                Else

                    intAirFlg = CIntSafty(frmMain.flexAuto.Item(2, intSelectRow).Value) '換気用途Noを取得
                    intAirPaQ = CIntSafty(frmMain.flexAuto.Item(5, intSelectRow).Value) 'PaQtyを取得
                    intAirIn_Out = CIntSafty(frmMain.flexAuto.Item(6, intSelectRow).Value) '給排気区分を取得
                    intAirSend = CIntSafty(frmMain.flexAuto.Item(7, intSelectRow).Value) '送り連動を取得
                    intAirInNo = CIntSafty(frmMain.flexAuto.Item(8, intSelectRow).Value) '送り品番のNoを取得
                    intAirInQty = CIntSafty(frmMain.flexAuto.Item(9, intSelectRow).Value) '送り風量を取得
                    intAirPaNo = CIntSafty(frmMain.flexAuto.Item(10, intSelectRow).Value) '排気品番のNoを取得
                    intFuriAreaNo = CIntSafty(frmMain.flexAuto.Item(11, intSelectRow).Value) '振移元エリアNoを取得
                    intFuriAreaQ = CIntSafty(frmMain.flexAuto.Item(12, intSelectRow).Value) '振移元風量を取得
                    intFuriPaNo = CIntSafty(frmMain.flexAuto.Item(13, intSelectRow).Value) '排気品番Noを取得
                    strMainHinban = Trim(frmMain.flexAuto.Item(14, intSelectRow).Value) '主品番を取得
                    strAirInHinban = Trim(frmMain.flexAuto.Item(16, intSelectRow).Value) '送り品番を取得
                    strSubHinban = Trim(frmMain.flexAuto.Item(15, intSelectRow).Value)
                    intMsec = CIntSafty(frmMain.flexAuto.Item(17, intSelectRow).Value)

                    ' Reads the same rule fields as the first pass; setNowBaseFlg receives 1 here.
                    mintJudge_flg = intFuriPaNo
                    intNowBaseFlg = 1
                    Call setNowBaseFlg(intNowBaseFlg)


                    ' Scans flexOther rows from 1. Column 25 must match PaQty, and column 27 must
                    ' match FuriAreaQ unless FuriAreaQ is 0.
                    For intLoop = 1 To frmMain.flexOther.Rows.Count - 1
                        intKiki_flg = 0
                        Debug.Print(intLoop & "  " & frmMain.flexOther.Item(intLoop, 29))

                        If (intAirPaQ = frmMain.flexOther.Item(intLoop, 25)) Then

                            If (intFuriAreaQ = 0) _
                                Or (intFuriAreaQ = frmMain.flexOther.Item(intLoop, 27)) Then

                                If intAirSend = 1 Then '送り区分取得

                                    If frmMain.flexOther.Item(intLoop, 26) = 2 Then
                                        intKiki_flg = 1
                                    End If

                                Else

                                    If frmMain.flexOther.Item(intLoop, 26) >= 50 Then
                                        intKiki_flg = 1
                                    End If

                                End If

                                ' Whatever the column 26 checks chose, the flag is set to 1 here,
                                ' so a matching row is taken unless its column 29 is already
                                ' positive.
                                intKiki_flg = 1     '--2023/12/13
                                If frmMain.flexOther.Item(intLoop, 29) > 0 Then
                                    intKiki_flg = 0
                                End If


                                If intKiki_flg = 1 Then
                                    If intAirInQty = 99 Then
                                        Call SenHinbanAutoNew(frmMain.flexOther, frmMain.flexHinban, intLoop, 1, "Q-hi", strSubHinban, intMsec, strMesc, listMesc)
                                    Else
                                        Call SenHinbanAutoNew(frmMain.flexOther, frmMain.flexHinban, intLoop, 1, strMainHinban, strSubHinban, intMsec, strMesc, listMesc)
                                    End If

                                    Dim intCnt As Integer
                                    Dim bolfound As Boolean = False
                                    Dim strHinban As String
                                    Dim strEng As String
                                    Dim intCntMesc2 As Integer
                                    Dim strMesc2 As String

                                    '送風機は採用しない（出力エリア）
                                    For intCnt = 0 To listMesc.Count - 1
                                        strHinban = frmMain.flexOther.Item(intLoop, 6)
                                        strEng = strMesc.Substring(4)
                                        intCntMesc2 = CInt(strEng)
                                        strMesc2 = listMesc.Item(intCnt).strMescNo(intCntMesc2 - 1)
                                        If listMesc.Item(intCnt).strMainHinban = strHinban Then
                                            If strMesc2 = "1" Then
                                                bolfound = True
                                                intKiki_flg = 0
                                                Exit For
                                            End If
                                        End If
                                    Next

                                    If Not frmMain.flexOther.Item(intLoop, 6) = "" Then

                                        ' The supply partner is searched only after the current
                                        ' row. It must have the same column 15 and a column 24 one
                                        ' greater than the current row's, for example 2 when the
                                        ' current row has 1.
                                        If intAirPaQ = 6 Then

                                            If Not (strAirInHinban = "") Then
                                                intOtherRow = CIntSafty(frmMain.flexOther.Item(intLoop, 15))
                                                intOtherAreaNo = CIntSafty(frmMain.flexOther.Item(intLoop, 24))
                                                intOtherAreaNo = intOtherAreaNo + 1
                                                intOtherSelRow = 0

                                                For intloop2 = intLoop + 1 To frmMain.flexOther.Rows.Count - 1
                                                    If CIntSafty(frmMain.flexOther.Item(intloop2, 15)) = intOtherRow Then
                                                        If CIntSafty(frmMain.flexOther.Item(intloop2, 24)) = intOtherAreaNo Then
                                                            intOtherSelRow = intloop2
                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                                If intOtherSelRow > 0 Then Call SenHinbanAutoNew(frmMain.flexOther, frmMain.flexHinban, intOtherSelRow, 1, strAirInHinban, strSubHinban, intMsec, strMesc, listMesc)

                                            End If     '該当操作盤なら処理
                                        End If          'Qhi用品番の取得
                                        '2019
                                        '流用フラグ
                                        frmMain.flexAuto.Item(18, intSelectRow).Value = 2 'フラグ OK

                                        If mintJudge_flg = 1 Then
                                            '排気風量判断
                                            If intAirSend = 1 Then  '排気

                                                ' The exhaust check on flexOther compares column 28
                                                ' against column 21. When it is met, later rules
                                                ' with the same AirInNo and 1 in columns 6 and 7 are
                                                ' marked -1. Unlike the first pass, scanning
                                                ' continues over the remaining flexOther rows after
                                                ' a success.
                                                sinMaxRef = frmMain.flexOther.Item(intLoop, 21)
                                                sinSUMRef = frmMain.flexOther.Item(intLoop, 28) '最大連動台数

                                                If sinSUMRef <= sinMaxRef Then  '風量（連動台数）確認

                                                    frmMain.flexAuto.Item(18, intSelectRow).Value = 3  'フラグ

                                                    For intloop2 = intSelectRow + 1 To frmMain.flexAuto.Rows.Count - 2

                                                        If intAirInNo = CIntSafty(frmMain.flexAuto.Item(8, intloop2).Value) Then

                                                            If CIntSafty(frmMain.flexAuto.Item(7, intloop2).Value) = 1 Then

                                                                If CIntSafty(frmMain.flexAuto.Item(6, intloop2).Value) = 1 Then

                                                                    frmMain.flexAuto.Item(18, intloop2).Value = -1 'フラグ   

                                                                End If

                                                            End If

                                                        End If

                                                    Next        'For intloop2

                                                End If

                                            End If          '給排気区分
                                        End If          '流用判断フラグ


                                    End If      '該当品番あり

                                End If      '機器マスタ

                            End If      '給排気区分

                        End If


                    Next intLoop


                    ' Applies the same final marking as the first pass: a rule still at 0 becomes
                    ' 1.
                    If CIntSafty(frmMain.flexAuto.Item(18, intSelectRow).Value) = 0 Then
                        frmMain.flexAuto.Item(18, intSelectRow).Value = 1
                    End If
                End If


            End If

        Next intSelectRow


        '2016/11/9　その他部材にフラグが残っていないか確認　改造
        For intLoop = 1 To frmMain.flexOther.Rows.Count - 1

            ' Every flexOther row still at 0 in column 29 is marked 1.
            If frmMain.flexOther.Item(intLoop, 29) = 0 Then
                frmMain.flexOther.Item(intLoop, 29) = 1
            End If

        Next intLoop

        ' A grid with only one row (Count 1) is left without a selection; otherwise row 1 is
        ' selected across all columns.
        If frmMain.flexOther.Rows.Count = 1 Then

        Else

            frmMain.flexOther.Row = 1
            frmMain.flexOther.RowSel = 1
            frmMain.flexOther.Col = 0
            frmMain.flexOther.ColSel = frmMain.flexOther.Cols.Count - 1

        End If

        ' The passes above call setNowBaseFlg with 0 and 1. When mintNowBase_HinbanSw no longer
        ' matches gintHinbanSw, the call here passes gintHinbanSw.
        If Not mintNowBase_HinbanSw = gintHinbanSw Then

            Call setNowBaseFlg(gintHinbanSw) 'フラグが残った場合整合性のため

        End If

        gdbRDMstHinAuto.Close()


    End Sub


End Module
