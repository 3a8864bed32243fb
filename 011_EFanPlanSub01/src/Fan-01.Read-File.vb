''' <summary>
''' Fills a room grid from tblRoom and tblHinban, then inserts calculation rooms from tblRoomCalc
''' and builds the two-column flexRoomCalc grid that tracks them. ReadRoomData works in fixed passes
''' over the shared gcmd command and gdbRD reader: it loads room rows and turns their codes into
''' display text, replaces column 4 with floor text based on column 1, and attaches product numbers,
''' one row per product in modes 1 and 2. It then inserts calculation rows after their parent room,
''' fills missing RoomIDs, and builds the calc grid, writing filled IDs back to tblRoomCalc. Each
''' reader is closed before gcmd is given its next query. Later passes read columns 1 and 22 and the
''' Syousai column that earlier passes and inserted rows set, so the order of the passes matters.
''' </summary>
Module basReadRoomData
    'Modeによって、読み込む品番の種類・条件を変える
    Public Sub ReadRoomData(ByRef flexRoom As C1.Win.C1FlexGrid.C1FlexGrid, ByRef intType As Short)

        Dim k As Short
        Dim m As Short
        ' sno holds the ApplyKbn code of the current row in the load loop, and is reused for the
        ' floor number in the floor pass.
        Dim sno As Short
        Dim intAreaNo As Short
        Dim i As Short
        Dim strsql As String
        Dim strApplyKbn As String
        ' Reused for the RoomTypeID label, then cleared and reused for the floor text.
        Dim strRoomTypeID As String

        strsql = ""
        strApplyKbn = ""
        ' Keeps only the header row, so data rows start at index 1.
        flexRoom.Rows.Count = 1

        'Modeによって、読み込む品番の種類・条件を変える
        Select Case intType 'intType
            ' Modes 0, 1, 2 and 99 run the same query, and only mode 8 narrows it to ZumenID 8.
            ' Any other intType leaves strsql empty.
            Case 0
                strsql = "select * from tblRoom where ZumenID<9 order by SeqNumber"
            Case 1, 2
                strsql = "select * from tblRoom where ZumenID<9 order by SeqNumber"
            Case 8
                strsql = "select * from tblRoom where ZumenID=8 order by SeqNumber"
            Case 99
                strsql = "select * from tblRoom where ZumenID<9 order by SeqNumber"
        End Select

        gcmd.CommandText = strsql
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read()
            With flexRoom
                .Rows.Add()
                ' k is the row just added, which is always the last row during this loop.
                k = flexRoom.Rows.Count - 1

                ''FloorID(階数)
                .SetData(k, 1, gdbRD("FloorID"))
                ' Column 4 gets FloorNew here, but the floor pass after the loop overwrites it
                ' with text chosen from column 1, so this value does not remain.
                .SetData(k, 4, gdbRD("FloorNew"))
                .SetData(k, 5, gdbRD("RoomName"))
                ' Line breaks are removed so a multi-line stored name fits in one grid cell. The
                ' cleaned name replaces the value just set.
                strApplyKbn = Trim(gdbRD("RoomName").ToString)

                strApplyKbn = strApplyKbn.Replace(vbCr, "").Replace(vbLf, "")
                flexRoom.Item(k, 5) = strApplyKbn

                .SetData(k, 9, gdbRD("RoomHeight"))
                .SetData(k, 12, gdbRD("RoomType"))
                .SetData(k, 21, gdbRD("CalcType"))
                .SetData(k, 7, gdbRD("RoomAreaInputJou"))
                .SetData(k, 8, gdbRD("RoomArea"))
                .SetData(k, 15, gdbRD("RoomCapacity"))
                .SetData(k, 22, gdbRD("RoomID"))
                .SetData(k, 13, gdbRD("Ventilation"))
                'Select文に変更
                Select Case gdbRD("ColorCode")
                    ' Only code 1 gives ﾍﾞｰｼﾞｭ色. Code 0 and every other value fall back to 白色.
                    Case 0
                        .SetData(k, 20, "白色")
                    Case 1
                        .SetData(k, 20, "ﾍﾞｰｼﾞｭ色")
                    Case Else
                        .SetData(k, 20, "白色")
                End Select

                .SetData(k, 24, gdbRD("MatArea"))
                .SetData(k, 18, gdbRD("ZumenID"))

                ' 図面 labels are made only for IDs below 8. ZumenID 8, the only value mode 8 loads,
                ' shows 未設定.
                If gdbRD("ZumenID") < 8 Then
                    .SetData(k, 19, "図面" & CStr(gdbRD("ZumenID")))
                Else
                    .SetData(k, 19, "未設定")
                End If

                ' KikiType_0 and KikiType_1 become the check values in columns 10 and 11. ApplyKbn
                ' 3 below, and the product pass in modes 1 and 2, can overwrite them.
                If gdbRD("KikiType_0") = 1 Then
                    .SetData(k, 10, True)
                Else
                    .SetData(k, 10, False)
                End If
                If gdbRD("KikiType_1") = 1 Then
                    .SetData(k, 11, True)
                Else
                    .SetData(k, 11, False)
                End If

                '2008.03.20 居室伏図の座標を追加
                .SetData(k, 25, gdbRD("X1"))
                .SetData(k, 26, gdbRD("Y1"))
                .SetData(k, 27, gdbRD("X2"))
                .SetData(k, 28, gdbRD("Y2"))

                strApplyKbn = ""
                ' Codes not listed here, such as 4 or 57, leave column 3 blank. Code 0 gives 対象外
                ' only when RoomType is 機器設定なし.
                Select Case gdbRD("ApplyKbn") '適用区分の設定
                    Case 0 '対象外
                        strApplyKbn = ""

                        If gdbRD("RoomType") = "機器設定なし" Then '2008.03.23 機器値なし = ""
                            strApplyKbn = "対象外"
                        End If

                    Case 1 '対象内 ここが来てはいけない
                        strApplyKbn = "対象外"
                    Case 2 '個別
                        strApplyKbn = "個別"
                    Case 3 '共通
                        strApplyKbn = "全体"
                        '適用区分による初期設定
                        .SetData(k, 10, False)
                        .SetData(k, 11, False)

                    Case 5, 51
                        strApplyKbn = "共用1"
                    Case 52
                        strApplyKbn = "共用2"
                    Case 53
                        strApplyKbn = "共用3"
                    Case 54
                        strApplyKbn = "共用4"
                    Case 55
                        strApplyKbn = "共用5"
                    Case 56
                        strApplyKbn = "共用6"

                End Select
                ' For ApplyKbn 3, this 全体 label is replaced further down by a 共用 label chosen from
                ' the area number.
                .SetData(k, 3, strApplyKbn)

                '隠しコンボ
                '隠し列に値を取得
                sno = basCommon.CIntSafty(gdbRD("ApplyKbn").ToString)
                ' Codes 5 and 51 both mean 共用1, so the hidden column stores 51 for either.
                If sno = 5 Then sno = 51
                ' Column 2 keeps the numeric code, while column 3 keeps its display text.
                ' Calculation rows later copy column 2 from their parent row.
                flexRoom.Item(k, 2) = sno

                '2008.05.15 作成区分の追加
                '必要作成区分による計算の処理を追加 2008.02.05
                '制一部修正 2008.02.07
                intAreaNo = basCommon.CIntSafty(gdbRD("AreaNo").ToString)
                If intAreaNo = 0 Then intAreaNo = 1
                ' This runs after the 0-to-1 default, so 個別 rows always end with area 0.
                If sno = 2 Then intAreaNo = 0 '持込のときの処理
                flexRoom.Item(k, 0) = intAreaNo

                '表示の修正
                If sno = 3 Then
                    ' Example: ApplyKbn 3 with AreaNo 0 becomes area 1 and shows 共用1. AreaNo 4
                    ' shows 共用4. AreaNo 9 falls to Case Else and also shows 共用1.
                    Select Case intAreaNo '' 2008.03.05 "共用1"がブランクだった不具合を修正
                        Case 1
                            strApplyKbn = "共用1"
                        Case 2
                            strApplyKbn = "共用2"
                        Case 3
                            strApplyKbn = "共用3"
                        Case 4
                            strApplyKbn = "共用4"
                        Case 5
                            strApplyKbn = "共用5"
                        Case 6
                            strApplyKbn = "共用6"
                        Case Else
                            strApplyKbn = "共用1"
                    End Select
                    flexRoom.Item(k, 3) = strApplyKbn
                End If

                strRoomTypeID = ""
                ' RoomTypeID 0 and any code above 7 leave the label blank.
                Select Case gdbRD("RoomTypeID") '換気方式の設定
                    Case 0
                        strRoomTypeID = "" '未設定
                    Case 1
                        strRoomTypeID = "居室(給気)"
                    Case 2
                        strRoomTypeID = "トイレ(排気)"
                    Case 3
                        strRoomTypeID = "洗面所(排気)"
                    Case 4
                        strRoomTypeID = "浴室(排気)"
                    Case 5
                        strRoomTypeID = "廊下(排気)"
                    Case 6
                        strRoomTypeID = "レンジ(排気)"
                    Case 7
                        strRoomTypeID = "その他(排気)"
                    Case Else
                        strRoomTypeID = ""
                End Select
                ' Column 12 first held the RoomType text. It is now replaced by the label for
                ' RoomTypeID, while the block lookup below still reads RoomType from the record.
                .SetData(k, 12, strRoomTypeID)

                m = 0
                strRoomTypeID = ""
                ' A RoomBlockID of 0 is derived from the RoomType text. An unknown type leaves 0.
                m = gdbRD("RoomBlockID") '居室ブロック区分の設定
                If m = 0 Then
                    ' Example: RoomType 浴室(排気) with RoomBlockID 0 gives block 3. トイレ(排気) and
                    ' 廊下(排気) both give block 1.
                    Select Case gdbRD("RoomType") '新規
                        Case "居室(給気)"
                            m = 8
                        Case "トイレ(排気)"
                            m = 1
                        Case "洗面所(排気)"
                            m = 2
                        Case "浴室(排気)"
                            m = 3
                        Case "廊下(排気)"
                            m = 1
                        Case "レンジ(排気)"
                            m = 7
                        Case "その他(排気)"
                            m = 6
                        Case Else

                    End Select
                End If
                ' Column 17 holds the block number, either as stored or as derived above.
                .SetData(k, 17, m)
            End With
        Loop
        gdbRD.Close()

        sno = 0
        strRoomTypeID = ""
        'FloorID旧-->新
        For k = 1 To flexRoom.Rows.Count - 1
            ' This pass must run before the product pass, because in modes 1 and 2 that pass
            ' replaces column 1 with KikiFlg. A floor number n from 1 to 9 selects L_W.Floor_n.
            ' Any other number gives an empty string.
            sno = flexRoom.Item(k, 1)

            Select Case sno 'Floor、FloorNewに「１,２,」の値が入っているので値(１,２)を収める
                Case 1
                    strRoomTypeID = L_W.Floor_1
                Case 2
                    strRoomTypeID = L_W.Floor_2
                Case 3
                    strRoomTypeID = L_W.Floor_3
                Case 4
                    strRoomTypeID = L_W.Floor_4
                Case 5
                    strRoomTypeID = L_W.Floor_5
                Case 6
                    strRoomTypeID = L_W.Floor_6
                Case 7
                    strRoomTypeID = L_W.Floor_7
                Case 8
                    strRoomTypeID = L_W.Floor_8
                Case 9
                    strRoomTypeID = L_W.Floor_9
                Case Else
                    strRoomTypeID = ""
            End Select

            ' This replaces the FloorNew value that was loaded into column 4.
            flexRoom.Item(k, 4) = strRoomTypeID
        Next

        '品番の取得
        If flexRoom.Rows.Count > 1 Then
            Dim RowMax As Short
            Dim j As Short
            Dim tflg As Short '品番データの有無フラグ
            Dim lngRoomID As Long
            Dim intSeqNumber As Short
            Dim intRoomID As Short
            Dim intFindRow As Short
            Dim intSearchRow As Short
            Dim intCalcSeq As Short
            Dim lngLastRoomID As Long
            Dim lngCalcRoomID As Long
            Dim intParentAp As Short
            Dim intParentArea As Short
            Dim intNewRoomID As Short
            Dim intNewRoomIDSub As Short
            Dim tStyle As C1.Win.C1FlexGrid.CellStyle
            Dim tRange As C1.Win.C1FlexGrid.CellRange
            Dim tEmpStyle As C1.Win.C1FlexGrid.CellStyle
            Dim tEmpRange As C1.Win.C1FlexGrid.CellRange

            ' RowMax grows by one for every copied row, so it always points at the current last
            ' room row.
            RowMax = flexRoom.Rows.Count - 1

            '+50行余裕を見てました。
            For i = 1 To RowMax + 50
                ' The For bound is computed once, so at most the original row count plus 50 rows
                ' can be visited. This exit uses the growing RowMax. Example: with 3 rows and 3
                ' products on row 1, copies go to rows 2 and 3, RowMax becomes 5, the original
                ' rows 2 and 3 are queried as rows 4 and 5, and the loop exits at i = 6.
                If i > RowMax Then Exit For

                '品番を設定
                lngRoomID = flexRoom.GetData(i, 22)

                ' Product records whose RoomIDSub is 99 are left out.
                gcmd.CommandText = "SELECT * FROM tblHinban WHERE RoomID=" & lngRoomID & " AND RoomIDSub<>99"
                gdbRD = gcmd.ExecuteReader

                '行の途中に差し込まれる品番の順番を管理する
                '品番データの有無フラグ 0:なし  1:あり 2009.03.01
                tflg = 0

                Do While gdbRD.Read()
                    ' Blank product numbers and "#" are skipped and do not count toward tflg, so
                    ' they never cause a row to be copied.
                    If gdbRD("Hinban") <> "" And gdbRD("Hinban") <> "#" Then
                        ' In modes other than 1 and 2, no rows are inserted, so each valid product
                        ' overwrites columns 29 and 23 of the same row and the last product read
                        ' remains.
                        If intType = 1 Or intType = 2 Then
                            ' The first valid product fills the current row. Each further product
                            ' inserts a copy of the row (columns 0-29) below it and moves i onto
                            ' the copy, so Next i continues after the copies and never queries
                            ' them again.
                            If tflg > 0 Then
                                i = i + 1
                                flexRoom.Rows.Insert(i)
                                RowMax = RowMax + 1

                                For j = 0 To 29
                                    flexRoom.SetData(i, j, flexRoom.GetData(i - 1, j))
                                Next
                            End If
                        End If


                        flexRoom.SetData(i, 29, gdbRD("Hinban"))
                        flexRoom.SetData(i, 23, gdbRD("RoomIDSub"))

                        If intType = 1 Or intType = 2 Then
                            ' KikiFlg replaces the floor number in column 1. Column 4 already
                            ' holds the floor text, so that text is kept.
                            flexRoom.SetData(i, 1, gdbRD("KikiFlg"))
                        End If

                        If intType = 1 Or intType = 2 Then
                            ' KikiType 0 marks the row 常時; any other value marks it 局所 and colors
                            ' the whole row green.
                            If gdbRD("KikiType") = 0 Then  '色の設定
                                flexRoom.SetData(i, 10, True)
                                flexRoom.SetData(i, 11, False)
                                flexRoom.SetData(i, 6, "常時")
                            Else
                                flexRoom.SetData(i, 10, False)
                                flexRoom.SetData(i, 11, True)
                                flexRoom.SetData(i, 6, "局所")

                                tStyle = flexRoom.Styles.Add("Green")
                                tStyle.ForeColor = Color.Green
                                tRange = flexRoom.GetCellRange(i, 0, i, 29)
                                tRange.Style = tStyle
                            End If
                        End If
                        tflg = tflg + 1
                    End If
                Loop

                ' Each room row opens and closes its own reader, so gcmd is free for the next
                ' row's query.
                gdbRD.Close()
            Next i

            '計算用の室を差し込む
            intSeqNumber = 0
            intRoomID = 0
            intFindRow = 0
            intSearchRow = 0
            gcmd.CommandText = "SELECT * FROM tblRoomCalc ORDER BY SeqNumber"
            gdbRD = gcmd.ExecuteReader

            Do While gdbRD.Read()
                intSeqNumber = gdbRD("SeqNumber")
                intRoomID = gdbRD("RoomID")
                ' Searches column 22 from row 1 for the RoomID as a full, non-wrapping match, so
                ' the first row of that room is found.
                intFindRow = frmMain.flexRoom.FindRow(CStr(intRoomID), 1, 22, False, True, False)
                ' A RoomID not found in column 22 ends the whole loop, so the remaining
                ' calculation rooms are not inserted either.
                If intFindRow = -1 Then Exit Do

                ' Moves past the consecutive rows that share the RoomID, so the calculation room
                ' goes after the room's last product row. For example, a match at row 4 with the
                ' same ID on rows 5-6 inserts at row 7.
                For intSearchRow = intFindRow + 1 To frmMain.flexRoom.Rows.Count - 1
                    If frmMain.flexRoom(intSearchRow, 22) = intRoomID Then intFindRow = intSearchRow
                    If frmMain.flexRoom(intSearchRow, 22) <> intRoomID Then Exit For
                Next

                ' intSeqNumber is reused as the grid row for the insert. The SeqNumber read above
                ' does not decide where the row goes.
                intSeqNumber = intFindRow + 1
                ' AddItem inserts an empty row at that index and shifts later rows down. Later
                ' FindRow calls then see the shifted layout.
                frmMain.flexRoom.AddItem("", intSeqNumber)
                If Not IsDBNull(gdbRD("RoomName")) Then frmMain.flexRoom(intSeqNumber, 5) = gdbRD("RoomName")
                frmMain.flexRoom(intSeqNumber, 8) = gdbRD("RoomArea")
                frmMain.flexRoom(intSeqNumber, 9) = gdbRD("RoomHeight")
                frmMain.flexRoom(intSeqNumber, 15) = gdbRD("RoomCapacity")
                ' Only ApplyKbn 1 sets a label in column 3. Other codes leave it blank, and column
                ' 2 is inherited from the parent row below.
                If gdbRD("ApplyKbn") = 1 Then frmMain.flexRoom(intSeqNumber, 3) = "対象外"
                frmMain.flexRoom(intSeqNumber, 16) = ""
                ' Column 30 is set to 1. The passes below treat a Syousai value of 1 as a
                ' calculation row and 0 as a normal room row.
                frmMain.flexRoom(intSeqNumber, 30) = 1
                frmMain.flexRoom(intSeqNumber, 1) = gdbRD("FloorID")

                intNewRoomID = basCommon.CIntSafty(gdbRD("RoomID").ToString)
                intNewRoomIDSub = basCommon.CIntSafty(gdbRD("RoomIDSub").ToString)
                intParentAp = 0
                intParentArea = 0

                '親の室から設定を引き継ぐ
                For i = intSeqNumber - 1 To 1 Step -1
                    ' Walks upward from the row above the insert to the nearest row whose Syousai
                    ' value is 0, and copies its code, area, RoomID and RoomIDSub. If no such row
                    ' exists, nothing is copied.
                    If basCommon.CIntSafty(frmMain.flexRoom(i, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                        intParentAp = frmMain.flexRoom(i, 2)
                        frmMain.flexRoom(intSeqNumber, 2) = intParentAp
                        intParentArea = basCommon.CIntSafty(frmMain.flexRoom(i, flexRoomTextMatrixIndex.Area))
                        frmMain.flexRoom(intSeqNumber, 0) = intParentArea
                        frmMain.flexRoom(intSeqNumber, 22) = basCommon.CIntSafty(frmMain.flexRoom(i, flexRoomTextMatrixIndex.RoomID))
                        frmMain.flexRoom(intSeqNumber, 23) = basCommon.CIntSafty(frmMain.flexRoom(i, flexRoomTextMatrixIndex.RoomIDSub))
                        Exit For
                    End If
                Next

                ' A calculation row stored with RoomID 0 keeps 0 here and is given its parent's ID
                ' by the completion pass below.
                frmMain.flexRoom(intSeqNumber, 22) = gdbRD("RoomID")
                ' The inherited RoomIDSub is likewise replaced by the stored value.
                frmMain.flexRoom(intSeqNumber, 23) = gdbRD("RoomIDSub")

                ' Shows the calculation row as cyan text and removes the combo list, so its cells
                ' do not open dropdowns.
                tEmpStyle = frmMain.flexRoom.Styles.Add("emp")
                tEmpStyle.DataType = Type.GetType("System.String")
                ' The range starts at column 1, so column 0 keeps its existing style.
                tEmpRange = frmMain.flexRoom.GetCellRange(intSeqNumber, 1, intSeqNumber, frmMain.flexRoom.Cols.Count - 1)
                tEmpRange.Style = tEmpStyle
                tEmpStyle.ForeColor = Color.Cyan
                tEmpRange.Style = tEmpStyle
                tEmpStyle.ComboList = ""
                tEmpRange.Style = tEmpStyle
            Loop
            gdbRD.Close()

            'RoomIDの補完
            lngLastRoomID = 0
            ' Example: if mlngRoomID is 10, a normal row with RoomID 0 gets 11, and the
            ' calculation rows under it that have RoomID 0 also get 11. A calculation row before
            ' any normal row gets 0.
            For i = 1 To frmMain.flexRoom.Rows.Count - 2
                If basCommon.CIntSafty(frmMain.flexRoom(i, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                    lngLastRoomID = basCommon.CLngSafty(frmMain.flexRoom(i, flexRoomTextMatrixIndex.RoomID))
                    If lngLastRoomID = 0 Then
                        frmMain.mlngRoomID = frmMain.mlngRoomID + 1
                        frmMain.flexRoom(i, 22) = frmMain.mlngRoomID
                        lngLastRoomID = frmMain.mlngRoomID
                    End If
                Else
                    If basCommon.CIntSafty(frmMain.flexRoom(i, flexRoomTextMatrixIndex.Syousai)) = 1 Then
                        If basCommon.CLngSafty(frmMain.flexRoom(i, flexRoomTextMatrixIndex.RoomID)) = 0 Then frmMain.flexRoom(i, 22) = lngLastRoomID
                    End If
                End If
            Next

            '計算用グリッドの設定
            lngCalcRoomID = 0
            intCalcSeq = 0
            ' The calc grid starts with one row per flexRoom row. Column 0 is 0 for rows copied
            ' from flexRoom, and column 1 holds their RoomID.
            frmMain.flexRoomCalc.Rows.Count = frmMain.flexRoom.Rows.Count
            frmMain.flexRoomCalc.Cols.Count = 2
            For i = 1 To frmMain.flexRoom.Rows.Count - 2
                frmMain.flexRoomCalc(i, 0) = 0
                frmMain.flexRoomCalc(i, 1) = frmMain.flexRoom(i, 22)
            Next

            gcmd.CommandText = "SELECT * FROM tblRoomCalc ORDER BY SeqNumber"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read()
                intCalcSeq = gdbRD("SeqNumber")
                ' Each record is inserted at the row index given by its SeqNumber, with flag 1,
                ' and later rows shift down. Example: SeqNumber 4 becomes row 4, and the row that
                ' was row 4 moves to row 5.
                frmMain.flexRoomCalc.AddItem("", intCalcSeq)
                frmMain.flexRoomCalc(intCalcSeq, 0) = 1
                frmMain.flexRoomCalc(intCalcSeq, 1) = gdbRD("RoomID")
            Loop
            gdbRD.Close()

            ' A calculation row with RoomID 0 takes the RoomID of the nearest flag-0 row above it.
            ' Example: a flag-0 row with ID 7 followed by a flag-1 row with ID 0 gives that row 7.
            For i = 1 To frmMain.flexRoomCalc.Rows.Count - 2
                If basCommon.CIntSafty(frmMain.flexRoomCalc(i, 0)) = 0 Then
                    lngCalcRoomID = basCommon.CLngSafty(frmMain.flexRoomCalc(i, 1))
                Else
                    If basCommon.CIntSafty(frmMain.flexRoomCalc(i, 0)) = 1 Then
                        If basCommon.CLngSafty(frmMain.flexRoomCalc(i, 1)) = 0 Then
                            frmMain.flexRoomCalc(i, 1) = lngCalcRoomID
                            ' This write-back relies on SeqNumber matching the grid row i where
                            ' AddItem put the row. A failed update is ignored, and the grid keeps
                            ' the filled ID.
                            gcmd.CommandText = "UPDATE tblRoomCalc SET RoomID=" & lngCalcRoomID
                            gcmd.CommandText &= " WHERE SeqNumber=" & i
                            Try
                                gcmd.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If
            Next

            ' Selects all of row 1 as the starting position.
            flexRoom.Row = 1
            flexRoom.RowSel = 1
            flexRoom.Col = 0
            flexRoom.ColSel = flexRoom.Cols.Count - 1
        End If


    End Sub

End Module
