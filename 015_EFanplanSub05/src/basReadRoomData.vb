' Fills a C1FlexGrid with one row per tblRoom record, then attaches each room's equipment records
' from tblHinban. All queries go through the shared gcmd command and gdbRD reader, and the reader
' is closed after each query before the next one runs. A first pass maps each room record into
' fixed grid columns and turns stored codes into display labels. A second pass replaces column 5
' with the floor name for the FloorID in column 2. A third pass queries tblHinban by the RoomID
' kept in column 23; for intType 1 or 2, each item after a room's first gets its own copied row,
' and the grid finally selects the first data row across all columns.
Option Strict Off
Option Explicit On
Module basReadRoomData
    Public Sub ReadRoomData(ByRef flexRoom As C1.Win.C1FlexGrid.C1FlexGrid, ByRef intType As Short)
        '機器データの読込み
        Dim i, r As Short
        Dim j, jj As Short
        Dim strSQL As String
        Dim intRoomIDMatch As Short
        Dim lngRoomID As Long
        Dim intHinbancnt As Short
        Dim strDispText As String
        Dim cStyle As C1.Win.C1FlexGrid.CellStyle
        Dim cRange As C1.Win.C1FlexGrid.CellRange

        strSQL = ""
        strDispText = ""
        '部屋のデータをセット
        flexRoom.Rows.Count = 1
        ' intType 0 and 99 read rooms with ZumenID below 9, and intType 8 reads only ZumenID 8;
        ' cases 1 and 2 leave strSQL as the empty string.
        Select Case intType
            Case 0  '部屋追加
                strSQL = "select * from tblRoom where ZumenID<9 order by SeqNumber"
            Case 1  '機器追加
            Case 2  '大型機器追加
            Case 8  '天然ガス配達追加
                strSQL = "select * from tblRoom where ZumenID=8 order by SeqNumber"
            Case 99
                strSQL = "select * from tblRoom where ZumenID<9 order by SeqNumber"
        End Select
        gcmd.CommandText = strSQL
        gdbRD = gcmd.ExecuteReader
        Do Until gdbRD.Read = False
            '部屋のデータが入っている場合
            flexRoom.Rows.Add()
            r = flexRoom.Rows.Count - 1
            flexRoom.SetData(r, 2, gdbRD("FloorID"))        'FloorID
            flexRoom.SetData(r, 5, gdbRD("FloorNew"))       'FloorNew
            flexRoom.SetData(r, 6, gdbRD("RoomName"))       'RoomName
            ' Column 6 first gets the raw name, then is overwritten with a trimmed copy without CR
            ' or LF, so a multi-line name shows on one line.
            strDispText = Trim$(gdbRD("RoomName").ToString)
            strDispText = strDispText.Replace(vbCr, "").Replace(vbLf, "")
            flexRoom.Item(r, 6) = strDispText
            flexRoom.SetData(r, 10, gdbRD("RoomHeight"))        'RoomHeight
            flexRoom.SetData(r, 13, gdbRD("RoomType"))          'RoomType
            flexRoom.SetData(r, 22, gdbRD("CalcType"))          '算定区分
            flexRoom.SetData(r, 8, gdbRD("RoomAreaInputJou"))   'RoomAreaInput
            flexRoom.SetData(r, 9, gdbRD("RoomArea"))           'RoomArea
            flexRoom.SetData(r, 16, gdbRD("RoomCapacity"))      'RoomCapacity
            flexRoom.SetData(r, 23, gdbRD("RoomID"))            'RoomID
            flexRoom.SetData(r, 14, gdbRD("Ventilation"))       '換気求積
            ' Only code 1 gives beige; 0 and any other value show white.
            Select Case gdbRD("ColorCode")
                Case 0
                    flexRoom.SetData(r, 21, "白色")            '色区分
                Case 1
                    flexRoom.SetData(r, 21, "ﾍﾞｰｼﾞｭ色")
                Case Else
                    flexRoom.SetData(r, 21, "白色")            '色区分
            End Select
            flexRoom.SetData(r, 25, gdbRD("MatArea"))           'MatArea
            flexRoom.SetData(r, 19, gdbRD("ZumenID"))           'ZumenID
            ' ZumenID 3 shows as 図面3; 8 or higher, which covers every row of the intType 8 query,
            ' shows 未設定.
            If gdbRD("ZumenID") < 8 Then
                flexRoom.SetData(r, 20, "図面" & gdbRD("ZumenID"))
            Else
                flexRoom.SetData(r, 20, "未設定")
            End If
            If gdbRD("KikiType_0") = 1 Then
                flexRoom.SetData(r, 11, True)
            Else
                flexRoom.SetData(r, 11, False)
            End If
            If gdbRD("KikiType_1") = 1 Then
                flexRoom.SetData(r, 12, True)
            Else
                flexRoom.SetData(r, 12, False)
            End If
            flexRoom.SetData(r, 26, gdbRD("X1"))                'X1
            flexRoom.SetData(r, 27, gdbRD("Y1"))                'Y1
            flexRoom.SetData(r, 28, gdbRD("X2"))                'X2
            flexRoom.SetData(r, 29, gdbRD("Y2"))                'Y2

            strDispText = ""
            ' Column 4 gets the label for ApplyKbn, and unlisted values such as 4 leave it empty;
            ' code 0 with RoomType 機器設定なし also shows 対象外, and code 3 clears both KikiType flags in
            ' columns 11 and 12.
            Select Case gdbRD("ApplyKbn")
                Case 0
                    strDispText = ""
                    If gdbRD("RoomType") = "機器設定なし" Then strDispText = "対象外"
                Case 1  '対象外
                    strDispText = "対象外"
                Case 2  '個別
                    strDispText = "個別"
                Case 3  '全体
                    strDispText = "全体"
                    flexRoom.SetData(r, 11, False)  'kikityp2
                    flexRoom.SetData(r, 12, False)  'kikityp2 false
                Case 5, 51 '共用1
                    strDispText = "共用1"
                Case 52  '共用2
                    strDispText = "共用2"
                Case 53  '共用3
                    strDispText = "共用3"
                Case 54  '共用4
                    strDispText = "共用4"
                Case 55  '共用5
                    strDispText = "共用5"
                Case 56  '共用6
                    strDispText = "共用6"
            End Select
            flexRoom.SetData(r, 4, strDispText)            '機器表示
            '数値として正しいか、チェックを行い数値の場合は値を返す
            j = basCommon.CIntSafty(gdbRD("ApplyKbn").ToString)
            ' Code 5 is stored as 51, so 5 and 51, both shown as 共用1, keep one value in column 3.
            If j = 5 Then j = 51
            flexRoom.Item(r, 3) = j
            '申請用のデータを作成2005/05/20
            jj = basCommon.CIntSafty(gdbRD("AreaNo").ToString)
            If jj = 0 Then jj = 1
            If j = 2 Then jj = 0
            flexRoom.Item(r, 1) = jj
            '共用だった場合は、EXCEL様式に対応した名前にして置き換える
            If j = 3 Then
                Select Case jj - 1
                    Case 0
                        strDispText = "共用1"
                    Case 1
                        strDispText = "共用2"
                    Case 2
                        strDispText = "共用3"
                    Case 3
                        strDispText = "共用4"
                    Case 4
                        strDispText = "共用5"
                    Case 5
                        strDispText = "共用6"
                    Case Else
                        strDispText = "共用1"
                End Select
                flexRoom.Item(r, 4) = strDispText
            End If
            strDispText = ""
            Select Case gdbRD("RoomTypeID")
                Case 0
                    strDispText = ""
                Case 1
                    strDispText = "居室(給気)"
                Case 2
                    strDispText = "トイレ(排気)"
                Case 3
                    strDispText = "洗面所(排気)"
                Case 4
                    strDispText = "浴室(排気)"
                Case 5
                    strDispText = "廊下(排気)"
                Case 6
                    strDispText = "レンジ(排気)"
                Case 7
                    strDispText = "その他(排気)"
                Case Else
                    strDispText = ""
            End Select
            flexRoom.SetData(r, 13, strDispText)
            intHinbancnt = 0
            strDispText = ""
            ' Column 18 takes RoomBlockID; only when that is 0 is a count derived from the stored
            ' RoomType text, e.g. 浴室(排気) gives 3, and an unlisted type keeps 0.
            intHinbancnt = gdbRD("RoomBlockID")
            If intHinbancnt = 0 Then
                'キー情報の設定
                Select Case gdbRD("RoomType")
                    Case "居室(給気)"
                        intHinbancnt = 8
                    Case "トイレ(排気)"
                        intHinbancnt = 1
                    Case "洗面所(排気)"
                        intHinbancnt = 2
                    Case "浴室(排気)"
                        intHinbancnt = 3
                    Case "廊下(排気)"
                        intHinbancnt = 1
                    Case "レンジ(排気)"
                        intHinbancnt = 7
                    Case "その他(排気)"
                        intHinbancnt = 6
                    Case Else
                End Select
            End If
            flexRoom.SetData(r, 18, intHinbancnt)      '実際の品番(機器)数保存用
        Loop
        gdbRD.Close()

        Dim intFloorOrg As Short
        Dim strFloorOrg As String
        intFloorOrg = 0 : strFloorOrg = ""
        'ｸﾞﾘｯﾄﾞの行数分データをチェックして部屋を特定する
        For i = 1 To flexRoom.Rows.Count - 1
            ' Column 5 loaded FloorNew above but is overwritten here with the L_W floor name for
            ' FloorID 1 to 9; any other FloorID leaves it empty.
            intFloorOrg = flexRoom.Item(i, 2)
            Select Case intFloorOrg       '階No
                Case 1
                    strFloorOrg = L_W.Floor_1
                Case 2
                    strFloorOrg = L_W.Floor_2
                Case 3
                    strFloorOrg = L_W.Floor_3
                Case 4
                    strFloorOrg = L_W.Floor_4
                Case 5
                    strFloorOrg = L_W.Floor_5
                Case 6
                    strFloorOrg = L_W.Floor_6
                Case 7
                    strFloorOrg = L_W.Floor_7
                Case 8
                    strFloorOrg = L_W.Floor_8
                Case 9
                    strFloorOrg = L_W.Floor_9
                Case Else
                    strFloorOrg = ""
            End Select
            flexRoom.Item(i, 5) = strFloorOrg
        Next i
        '機器データの読込み
        If flexRoom.Rows.Count > 1 Then
            ' j tracks the current last row and grows with each inserted row; the For bound is
            ' evaluated once, so j + 50 allows the grid to grow by up to 50 rows, and the Exit For
            ' stops at the real end.
            j = flexRoom.Rows.Count - 1
            For r = 1 To j + 50
                If r > j Then Exit For
                intRoomIDMatch = 0
                lngRoomID = flexRoom.GetData(r, 23)
                ' The query excludes RoomIDSub 99 records, and the loop skips entries with an
                ' empty or # Hinban, so these never count as one of the room's items.
                gcmd.CommandText = "SELECT * FROM tblHinban WHERE RoomID=" & lngRoomID & " AND RoomIDSub<>99"
                gdbRD = gcmd.ExecuteReader
                Do Until gdbRD.Read = False
                    '機器のデータが入っている場合
                    If gdbRD("Hinban") <> "" And gdbRD("Hinban") <> "#" Then

                        ' A second or later item inserts a row right below the current one and
                        ' copies columns 0 to 30 from it, so the item row repeats the room data;
                        ' advancing r makes the For skip over the inserted rows. For other
                        ' intTypes every item writes to the same row, and the last item's Hinban
                        ' and RoomIDSub remain.
                        If intType = 1 Or intType = 2 Then
                            If intRoomIDMatch > 0 Then
                                '２つ目以降の機器の場合空行を入れる
                                r = r + 1
                                flexRoom.Rows.Insert(r)
                                j = j + 1
                                For i = 0 To 30
                                    flexRoom.SetData(r, i, flexRoom.GetData(r - 1, i))
                                Next i
                            End If
                        End If

                        flexRoom.SetData(r, 30, gdbRD("Hinban"))
                        flexRoom.SetData(r, 24, gdbRD("RoomIDSub"))
                        If intType = 1 Or intType = 2 Then
                            ' For these types column 2 switches from FloorID to the item's
                            ' KikiFlg; the floor names in column 5 were already filled, so they
                            ' stay.
                            flexRoom.SetData(r, 2, gdbRD("KikiFlg"))
                        End If

                        If intType = 1 Or intType = 2 Then
                            ' KikiType 0 marks the row 常時 with only column 11 checked; any other
                            ' value marks it 局所 with column 12 checked and colours columns 0 to 30
                            ' green.
                            If gdbRD("KikiType") = 0 Then
                                flexRoom.SetData(r, 11, True)
                                flexRoom.SetData(r, 12, False)
                                flexRoom.SetData(r, 7, "常時")
                            Else
                                flexRoom.SetData(r, 11, False)
                                flexRoom.SetData(r, 12, True)
                                flexRoom.SetData(r, 7, "局所")

                                cStyle = flexRoom.Styles.Add("Green")
                                cStyle.ForeColor = Color.Green
                                cRange = flexRoom.GetCellRange(r, 0, r, 30)
                                cRange.Style = cStyle
                            End If
                        End If

                        intRoomIDMatch = intRoomIDMatch + 1
                    End If
                Loop
                gdbRD.Close()

            Next r
            ' Runs only when at least one data row exists, and selects row 1 from column 0 to the
            ' last column.
            flexRoom.Row = 1
            flexRoom.RowSel = 1

            flexRoom.Col = 0
            flexRoom.ColSel = flexRoom.Cols.Count - 1
        End If

    End Sub

End Module
