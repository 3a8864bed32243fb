''' <summary>
''' Loads room rows from tblRoom into the given grid, choosing which ZumenID values to read by
''' intType, and turns coded columns into display text, flags and numbers. It then reads each room's
''' circuit part numbers from tblHinban; for types 1 and 2 a room with several part numbers becomes
''' several copied rows. Next, saved rows from tblRoomCalc are inserted into frmMain.flexRoom after
''' the rows of their RoomID and flagged in column 30, and rows still without a RoomID get one. All
''' queries go through the shared gcmd and gdbRD, and each reader is closed before the next
''' ExecuteReader.
''' </summary>
Module basReadRoomData
    Public Sub ReadRoomData(ByRef flexRoom As C1.Win.C1FlexGrid.C1FlexGrid, ByRef intType As Short)
        Dim strSQL As String = ""
        Dim intRow, intCol, intNextRow, intFloor, intSubRow, intMax As Short
        Dim lngFlenoteID As Int64
        Dim strBuf As String = ""
        ' Setting Rows.Count to 1 drops every data row but keeps the header row, so data always
        ' starts at row 1.
        flexRoom.Rows.Count = 1
        '****************************
        '0: 全体
        '1: 回路比較用
        '2: ファンスケジュール
        '8: 機械換気
        '99:動力比較
        '****************************
        Select Case intType
            Case 0
                strSQL = "select * from tblRoom where ZumenID<9 order by SeqNumber"
            Case 1, 2
                ' Types 1 and 2 read the drawing chosen in row 0 of frmMain.flexZumen plus
                ' ZumenIDs 8, 9 and 10; types 0 and 99 run the same query; any other intType
                ' leaves strSQL empty.
                strSQL = "select * from tblRoom where ZumenID=" _
                    & CInt(frmMain.flexZumen(0, L_W.ZumenID - 1).Value) _
                    & " or ZumenID=8 or ZumenID=9 or ZumenID=10 order by SeqNumber"
            Case 8
                strSQL = "select * from tblRoom where ZumenID=8 order by SeqNumber"
            Case 99

                strSQL = "select * from tblRoom where ZumenID<9 order by SeqNumber"
        End Select

        gcmd.CommandText = strSQL
        gdbRD = gcmd.ExecuteReader


        While gdbRD.Read
            flexRoom.Rows.Add()
            intRow = flexRoom.Rows.Count - 1
            flexRoom.SetData(intRow, 1, gdbRD("FloorID"))
            flexRoom.SetData(intRow, 4, gdbRD("FloorNew"))
            flexRoom.SetData(intRow, 5, gdbRD("RoomName"))
            ' The raw name set just above is replaced by a trimmed copy with CR and LF removed, so
            ' multi-line names show on one line.
            strBuf = Trim(gdbRD("RoomName").ToString)

            strBuf = strBuf.Replace(ControlChars.Cr, "").Replace(ControlChars.Lf, "")
            flexRoom(intRow, 5) = strBuf

            flexRoom.SetData(intRow, 9, gdbRD("RoomHeight"))
            ' This raw RoomType is later overwritten by the RoomTypeID text; the RoomBlockID
            ' fallback below reads RoomType from the reader, not from this cell.
            flexRoom.SetData(intRow, 12, gdbRD("RoomType"))
            flexRoom.SetData(intRow, 21, gdbRD("CalcType"))       '-------計算方法
            flexRoom.SetData(intRow, 7, gdbRD("RoomAreaInputJou"))
            flexRoom.SetData(intRow, 8, gdbRD("RoomArea"))
            flexRoom.SetData(intRow, 15, gdbRD("RoomCapacity"))
            flexRoom.SetData(intRow, 22, gdbRD("RoomID"))
            flexRoom.SetData(intRow, 13, gdbRD("Ventilation"))

            '2011/05/22
            Select Case gdbRD("ColorCode")
                ' Only ColorCode 1 shows beige; 0 and any other value show white.
                Case 0
                    flexRoom.SetData(intRow, 20, "白色")
                Case 1
                    flexRoom.SetData(intRow, 20, "ﾍﾞｰｼﾞｭ色")
                Case Else
                    flexRoom.SetData(intRow, 20, "白色")
            End Select
            '2011/5/22-' 材料集計面積ｸﾘｱ用追加
            flexRoom.SetData(intRow, 24, gdbRD("MatArea"))

            '実験区分追加
            flexRoom.SetData(intRow, 18, gdbRD("ZumenID"))
            ' ZumenID below 8 is shown as 図面 plus the number, e.g. 3 gives 図面3; 8 and above shows
            ' 未設定.
            If gdbRD("ZumenID") < 8 Then
                flexRoom.SetData(intRow, 19, "図面" & gdbRD("ZumenID"))
            Else
                flexRoom.SetData(intRow, 19, "未設定")
            End If

            ' KikiType_0 and KikiType_1 become the booleans in columns 10 and 11; ApplyKbn 3
            ' clears both again below.
            If gdbRD("KikiType_0") = 1 Then
                flexRoom.SetData(intRow, 10, True)
            Else
                flexRoom.SetData(intRow, 10, False)
            End If
            If gdbRD("KikiType_1") = 1 Then
                flexRoom.SetData(intRow, 11, True)
            Else
                flexRoom.SetData(intRow, 11, False)
            End If
            '2005.9.7-------スリーブ座標追加---------------
            flexRoom.SetData(intRow, 25, gdbRD("X1"))
            flexRoom.SetData(intRow, 26, gdbRD("Y1"))
            flexRoom.SetData(intRow, 27, gdbRD("X2"))
            flexRoom.SetData(intRow, 28, gdbRD("Y2"))
            '-------------------------------------------

            strBuf = ""
            ' ApplyKbn text for column 3: 0 stays blank unless RoomType is 機器設定なし, 5 and 51 share
            ' 共用1, and values not listed leave the text blank.
            Select Case gdbRD("ApplyKbn")
                Case 0
                    strBuf = ""
                    If gdbRD("RoomType") = "機器設定なし" Then strBuf = "対象外"
                Case 1
                    strBuf = "対象外"
                Case 2
                    strBuf = "個別"
                Case 3
                    strBuf = "全体"
                    flexRoom.SetData(intRow, 10, False)
                    flexRoom.SetData(intRow, 11, False)
                Case 5, 51
                    strBuf = "共用1"
                Case 52
                    strBuf = "共用2"
                Case 53
                    strBuf = "共用3"
                Case 54
                    strBuf = "共用4"
                Case 55
                    strBuf = "共用5"
                Case 56
                    strBuf = "共用6"
            End Select
            flexRoom.SetData(intRow, 3, strBuf)

            ' strSQL serves as a scratch buffer here. Column 2 keeps the numeric ApplyKbn with 5
            ' turned into 51, so both codes match later; column 0 keeps AreaNo with 0 turned into
            ' 1, but forced to 0 for ApplyKbn 2.
            strSQL = gdbRD("ApplyKbn").ToString
            intCol = CIntSafty(strSQL)
            If intCol = 5 Then intCol = 51
            flexRoom(intRow, 2) = intCol
            strSQL = gdbRD("AreaNo").ToString
            intFloor = CIntSafty(strSQL)
            If intFloor = 0 Then intFloor = 1
            If intCol = 2 Then intFloor = 0
            flexRoom(intRow, 0) = intFloor

            ' For ApplyKbn 3 the label is replaced by a 共用 group from AreaNo: AreaNo 4 gives 共用4,
            ' AreaNo 0 becomes 1 and gives 共用1, and 7 or more also gives 共用1.
            If intCol = 3 Then
                Select Case intFloor
                    Case 1
                        strBuf = "共用1"
                    Case 2
                        strBuf = "共用2"
                    Case 3
                        strBuf = "共用3"
                    Case 4
                        strBuf = "共用4"
                    Case 5
                        strBuf = "共用5"
                    Case 6
                        strBuf = "共用6"
                    Case Else
                        strBuf = "共用1"
                End Select
                flexRoom(intRow, 3) = strBuf   '---ApplyKbn
            End If

            strBuf = ""
            ' RoomTypeID 1 to 7 maps to a usage name; 0 and unknown IDs leave column 12 blank.
            Select Case gdbRD("RoomTypeID")
                Case 0
                    strBuf = ""
                Case 1
                    strBuf = "居室(給気)"
                Case 2
                    strBuf = "トイレ(排気)"
                Case 3
                    strBuf = "洗面所(排気)"
                Case 4
                    strBuf = "浴室(排気)"
                Case 5
                    strBuf = "廊下(排気)"
                Case 6
                    strBuf = "レンジ(排気)"
                Case 7
                    strBuf = "その他(排気)"
                Case Else
                    strBuf = ""
            End Select
            flexRoom.SetData(intRow, 12, strBuf)      '---RoomType 用途名称

            intMax = 0
            strBuf = ""
            ' A nonzero RoomBlockID is kept; 0 is derived from the reader's RoomType text, e.g.
            ' 浴室(排気) gives 3, and unmatched text leaves 0.
            intMax = gdbRD("RoomBlockID")
            Select Case intMax
                Case 0
                    Select Case gdbRD("RoomType")
                        Case "居室(給気)"
                            intMax = 8
                        Case "トイレ(排気)"
                            intMax = 1
                        Case "洗面所(排気)"
                            intMax = 2
                        Case "浴室(排気)"
                            intMax = 3
                        Case "廊下(排気)"
                            intMax = 1
                        Case "レンジ(排気)"
                            intMax = 7
                        Case "その他(排気)"
                            intMax = 6
                        Case Else
                    End Select
            End Select
            flexRoom.SetData(intRow, 17, intMax)   '---RoomBlockID
        End While
        gdbRD.Close()

        'フロア名称をつける
        intCol = 0
        strSQL = ""
        For intRow = 1 To flexRoom.Rows.Count - 1
            intCol = flexRoom(intRow, 1)
            Select Case intCol
                Case 1
                    strSQL = L_W.Floor_1
                Case 2
                    strSQL = L_W.Floor_2
                Case 3
                    strSQL = L_W.Floor_3
                Case 4
                    strSQL = L_W.Floor_4
                Case 5
                    strSQL = L_W.Floor_5
                Case 6
                    strSQL = L_W.Floor_6
                Case 7
                    strSQL = L_W.Floor_7
                Case 8
                    strSQL = L_W.Floor_8
                Case 9
                    strSQL = L_W.Floor_9
                Case Else
                    strSQL = ""
            End Select
            flexRoom(intRow, 4) = strSQL
        Next intRow

        ' Part numbers and saved rows are only processed when at least one room row was loaded.
        If flexRoom.Rows.Count > 1 Then
            intMax = flexRoom.Rows.Count - 1
            ' The loop's end bound is read only once, so it is left open and the next line stops
            ' at intMax, which grows with each row inserted.
            For intRow = 1 To Short.MaxValue
                If intRow > intMax Then Exit For
                intSubRow = 0
                ' The RoomID stored in column 22 links the row to tblHinban; entries with
                ' RoomIDSub 99 are left out.
                lngFlenoteID = CLng(flexRoom.GetData(intRow, 22))
                gcmd.CommandText = "SELECT * FROM tblHinban " _
                    & "WHERE RoomID=" & lngFlenoteID & " AND RoomIDSub<>99"
                gdbRD = gcmd.ExecuteReader
                While gdbRD.Read
                    ' Blank and # part numbers are skipped and do not count toward intSubRow.
                    If gdbRD("Hinban") <> "" And gdbRD("Hinban") <> "#" Then
                        If intType = 1 Or intType = 2 Then      '---計算用処理
                            ' From the second accepted part number on, a copy of columns 0 to 29
                            ' is inserted just below, intRow moves onto it and intMax grows so
                            ' original rows are still reached. E.g. a room at row 3 with three
                            ' part numbers fills rows 3 to 5 and the loop resumes at row 6.
                            If intSubRow > 0 Then
                                intRow = intRow + 1
                                flexRoom.Rows.Insert(intRow)
                                intMax = intMax + 1
                                For intCol = 0 To 29
                                    flexRoom.SetData(intRow, intCol, flexRoom.GetData(intRow - 1, intCol))
                                Next
                            End If
                        End If
                        '回路品番
                        flexRoom.SetData(intRow, 29, gdbRD("Hinban"))
                        ' For types 0, 8 and 99 no rows are inserted, so each part number
                        ' overwrites the same row and the last one read stays.
                        flexRoom.SetData(intRow, 23, gdbRD("RoomIDSub"))
                        If intType = 1 Or intType = 2 Then
                            ' In types 1 and 2 column 1 takes KikiFlg after the floor names have
                            ' already been set from it.
                            flexRoom.SetData(intRow, 1, gdbRD("KikiFlg"))
                        End If
                        If intType = 1 Or intType = 2 Then      '---計算用処理
                            ' KikiType 0 is treated as 常時 (column 10 checked); any other value is
                            ' 局所 with column 11 checked and the row's columns 0 to 29 drawn green.
                            If gdbRD("KikiType") = 0 Then
                                flexRoom.SetData(intRow, 10, True)
                                flexRoom.SetData(intRow, 11, False)
                                flexRoom.SetData(intRow, 6, "常時")
                            Else
                                flexRoom.SetData(intRow, 10, False)
                                flexRoom.SetData(intRow, 11, True)
                                flexRoom.SetData(intRow, 6, "局所")

                                Dim styleA As C1.Win.C1FlexGrid.CellStyle = flexRoom.Styles.Add("Green")
                                styleA.ForeColor = Color.Green
                                Dim rngA As C1.Win.C1FlexGrid.CellRange = flexRoom.GetCellRange(intRow, 0, intRow, 29)
                                rngA.Style = styleA
                            End If
                        End If

                        intSubRow += 1
                    End If
                End While
                gdbRD.Close()

            Next intRow
            '機械換気設定の保存データ読込
            Dim intRecNo, intFlexRoomNo, intFlexNewRoomNo, kk, jj, intFlexNewRow As Short
            Dim emp As C1.Win.C1FlexGrid.CellStyle
            Dim rng As C1.Win.C1FlexGrid.CellRange

            intRecNo = 0
            intFlexRoomNo = 0
            kk = 0
            jj = 0
            strSQL = "SELECT * FROM tblRoomCalc ORDER BY SeqNumber"
            gcmd.CommandText = strSQL
            gdbRD = gcmd.ExecuteReader
            While gdbRD.Read()
                ' Saved rows from tblRoomCalc are taken in SeqNumber order, each placed by its
                ' RoomID.
                intRecNo = gdbRD("SeqNumber")
                intFlexRoomNo = gdbRD("RoomID")
                ' FindRow looks for the RoomID text in column 22 from row 1; -1 means no loaded
                ' room has that ID, so the saved record is dropped.
                kk = frmMain.flexRoom.FindRow(CStr(intFlexRoomNo), 1, 22, False, True, False)

                '●対応行データを探す
                If kk = -1 Then
                    Continue While
                End If
                intFlexNewRoomNo = kk + 1
                intFlexNewRow = frmMain.flexRoom.Rows.Count - 1
                ' The scan moves kk to the last consecutive row with the same RoomID, so split
                ' rows and earlier saved rows stay together, e.g. a room on rows 4 to 6 gives kk 6
                ' and the new row goes in at 7.
                For jj = intFlexNewRoomNo To intFlexNewRow
                    If frmMain.flexRoom(jj, 22) = intFlexRoomNo Then
                        kk = jj
                    End If
                    If frmMain.flexRoom(jj, 22) <> intFlexRoomNo Then
                        Exit For
                    End If
                Next

                intRecNo = kk + 1

                ' AddItem inserts an empty row at intRecNo and pushes the rows below it down.
                frmMain.flexRoom.AddItem("", intRecNo)
                If IsDBNull(gdbRD("RoomName")) = False Then
                    frmMain.flexRoom(intRecNo, 5) = gdbRD("RoomName")
                End If

                frmMain.flexRoom(intRecNo, 8) = gdbRD("RoomArea")
                frmMain.flexRoom(intRecNo, 9) = gdbRD("RoomHeight")
                frmMain.flexRoom(intRecNo, 15) = gdbRD("RoomCapacity")
                If gdbRD("ApplyKbn") = 1 Then
                    frmMain.flexRoom(intRecNo, 3) = "対象外"
                End If
                frmMain.flexRoom(intRecNo, 16) = ""
                ' Column 30 set to 1 marks a row loaded from saved data; loaded room rows keep it
                ' empty or 0, which the later passes test.
                frmMain.flexRoom(intRecNo, 30) = 1    '---保存データ用フラグ
                frmMain.flexRoom(intRecNo, 1) = gdbRD("FloorID")

                strSQL = gdbRD("RoomID").ToString
                lngFlenoteID = CIntSafty(strSQL)
                strSQL = gdbRD("RoomIDSub").ToString
                intSubRow = CIntSafty(strSQL)
                Dim lngApply, intApplyFloor, intBlockID, intFlexNum As Short
                lngApply = 0 : intBlockID = 0 : intApplyFloor = 0 : intFlexNum = 0
                ' Walking upward to the nearest non-saved row copies its columns 2 and 0, so the
                ' saved row shares that room's ApplyKbn and block; its columns 22 and 23 are then
                ' overwritten with the record's own IDs.
                For intRow = intRecNo - 1 To 1 Step -1
                    If CIntSafty(frmMain.flexRoom(intRow, 30)) = 0 Then
                        lngApply = frmMain.flexRoom(intRow, 2)
                        frmMain.flexRoom(intRecNo, 2) = lngApply
                        intApplyFloor = CIntSafty(frmMain.flexRoom(intRow, 0))
                        frmMain.flexRoom(intRecNo, 0) = intApplyFloor   '-----システム計算用のブロック
                        frmMain.flexRoom(intRecNo, 22) = CIntSafty(frmMain.flexRoom(intRow, 22))  '----対象室ID
                        frmMain.flexRoom(intRecNo, 23) = CIntSafty(frmMain.flexRoom(intRow, 23))  '----対象室ID子

                        Exit For
                    End If
                Next intRow
                frmMain.flexRoom(intRecNo, 22) = gdbRD("RoomID")
                frmMain.flexRoom(intRecNo, 23) = gdbRD("RoomIDSub")

                ' The row from column 1 to the last column gets string data type, cyan text and no
                ' combo list, which sets saved rows apart from room rows.
                emp = frmMain.flexRoom.Styles.Add("emp")
                emp.DataType = Type.GetType("System.String")
                rng = frmMain.flexRoom.GetCellRange(intRecNo, 1, intRecNo, frmMain.flexRoom.Cols.Count - 1)
                rng.Style = emp
                emp.ForeColor = Color.Cyan
                rng.Style = emp
                emp.ComboList = ""
                rng.Style = emp
            End While
            gdbRD.Close()


            ' Room rows with RoomID 0 take the next frmMain.mlngRoomID, e.g. 40 gives 41; a saved
            ' row with RoomID 0 takes the RoomID of the last room row above it, held in lngFNew.
            Dim lngFNew As Int64 = 0
            For intRow = 1 To frmMain.flexRoom.Rows.Count - 1
                If CIntSafty(frmMain.flexRoom(intRow, 30)) = 0 Then
                    lngFNew = CLngSafty(frmMain.flexRoom(intRow, 22))
                    If lngFNew = 0 Then
                        frmMain.mlngRoomID += 1
                        frmMain.flexRoom(intRow, 22) = frmMain.mlngRoomID
                        lngFNew = frmMain.mlngRoomID
                    End If
                Else
                    If CIntSafty(frmMain.flexRoom(intRow, 30)) = 1 Then
                        If CLngSafty(frmMain.flexRoom(intRow, 22)) = 0 Then
                            frmMain.flexRoom(intRow, 22) = lngFNew
                        End If
                    End If
                End If

            Next

            ' The selection is reset to row 1 spanning every column.
            flexRoom.Row = 1
            flexRoom.RowSel = 1
            flexRoom.Col = 0
            flexRoom.ColSel = flexRoom.Cols.Count - 1


        End If

    End Sub

End Module
