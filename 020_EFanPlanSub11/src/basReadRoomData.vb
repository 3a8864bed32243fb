' Fills a C1FlexGrid with one row per room from tblRoom, then reads each room's products from
' tblHinban into those rows. The first pass copies room fields to fixed grid columns and turns
' coded values into display labels. A second pass rebuilds the column 4 floor text from L_W. A
' third pass queries the products of each room and, for intType 1 or 2, inserts one copied row per
' extra product. All queries share gcmd and gdbRD, so each reader is closed before the next query
' runs.
Imports C1.Win.C1FlexGrid

Module basReadRoomData

    '---------------------------------------------------------------------------------------
    ' Procedure : ReadRoomData
    ' DateTime  : 2011/12/13
    ' Purpose   : 再表示処理
    '---------------------------------------------------------------------------------------
    '
    '引数
    '   flexRoom：読み込む対象のフレックス
    '   intType：0-検索ボタン　1-メニュー「伝送へ変換」　2-再表示（再読み込み）　99-前基準「部屋」読み込み
    Public Sub ReadRoomData(ByRef flexRoom As C1.Win.C1FlexGrid.C1FlexGrid, ByRef intType As Short)
        '---------------------------------------------------------------------------------------
        Dim strSQL As String = ""
        Dim S As Short      'カウント用変数
        Dim c As Short      'カウント用変数
        Dim r As Short      'カウント用変数
        Dim k As Short      'カウント用変数
        Dim intKikiCount As Short   '給排気機器数
        Dim i As Short      'カウント用変数
        Dim lngRoomID As Long       '部屋id
        Dim strMyKoui As String = ""      '端末種類
        '---------------------------------------------------------------------------------------

        flexRoom.Rows.Count = 1

        ' Types 0 and 99 read rooms with ZumenID below 9, ordered by SeqNumber, and type 8 reads
        ' only ZumenID 8.
        Select Case intType
            Case 0
                strSQL = "select * from tblRoom where ZumenID<9 order by SeqNumber"
            Case 1
            Case 2
            Case 8
                strSQL = "select * from tblRoom where ZumenID=8 order by SeqNumber"
            Case 99
                strSQL = "select * from tblRoom where ZumenID<9 order by SeqNumber"
        End Select

        gcmd.CommandText = strSQL
        gdbRD = gcmd.ExecuteReader

        'データあり
        Do Until (gdbRD.Read = False)
            flexRoom.Rows.Add()
            ' S is the row just added: the last index, because Rows.Count includes the header row.
            S = flexRoom.Rows.Count - 1
            'データ設定

            flexRoom.SetData(S, 1, gdbRD.Item("FloorID"))
            flexRoom.SetData(S, 4, gdbRD.Item("FloorNew"))
            flexRoom.SetData(S, 5, gdbRD.Item("RoomName"))
            ' Column 5 first gets the raw name and is then overwritten with trimmed text without
            ' CR or LF, so the name shows on one line.
            Dim strRoomName As String = Trim(gdbRD.Item("RoomName").ToString)
            strRoomName = strRoomName.Replace(vbCr, "").Replace(vbLf, "")
            flexRoom.Item(S, 5) = strRoomName     'RoomNameから改行を削除

            flexRoom.SetData(S, 9, gdbRD.Item("RoomHeight"))
            ' Column 12 holds RoomType only until the usage label from RoomTypeID replaces it
            ' further down; the RoomType text is still read from the reader for the 対象外 check and
            ' the RoomBlockID fallback.
            flexRoom.SetData(S, 12, gdbRD.Item("RoomType"))
            flexRoom.SetData(S, 21, gdbRD.Item("CalcType"))
            flexRoom.SetData(S, 7, gdbRD.Item("RoomAreaInputJou"))
            flexRoom.SetData(S, 8, gdbRD.Item("RoomArea"))         'RoomArea(m2)の読込
            flexRoom.SetData(S, 15, gdbRD.Item("RoomCapacity"))
            flexRoom.SetData(S, 22, gdbRD.Item("RoomID"))
            flexRoom.SetData(S, 13, gdbRD.Item("Ventilation"))


            '2012/09/05 換気経路種類
            Select Case gdbRD.Item("ColorCode")
                Case 0
                    flexRoom.SetData(S, 20, "白色")
                Case 1
                    flexRoom.SetData(S, 20, "ﾍﾞｰｼﾞｭ色")
                Case Else
                    flexRoom.SetData(S, 20, "白色")
            End Select
            flexRoom.SetData(S, 24, gdbRD.Item("MatArea"))         'マット面積


            flexRoom.SetData(S, 18, gdbRD.Item("ZumenID"))

            ' A ZumenID below 8 shows as 図面 plus the number, e.g. 3 gives 図面3; a ZumenID of 8,
            ' which every row has for type 8, shows 未設定.
            If gdbRD.Item("ZumenID") < 8 Then
                flexRoom.SetData(S, 19, "図面" & gdbRD.Item("ZumenID"))
            Else
                flexRoom.SetData(S, 19, "未設定")
            End If

            ' Columns 10 and 11 are checkbox flags, true only when KikiType_0 or KikiType_1 is
            ' exactly 1.
            If gdbRD.Item("KikiType_0") = 1 Then
                flexRoom.SetData(S, 10, True)
            Else
                flexRoom.SetData(S, 10, False)
            End If

            If gdbRD.Item("KikiType_1") = 1 Then
                flexRoom.SetData(S, 11, True)
            Else
                flexRoom.SetData(S, 11, False)
            End If

            flexRoom.SetData(S, 25, gdbRD.Item("X1"))
            flexRoom.SetData(S, 26, gdbRD.Item("Y1"))
            flexRoom.SetData(S, 27, gdbRD.Item("X2"))
            flexRoom.SetData(S, 28, gdbRD.Item("Y2"))

            '種類
            Dim AreaType As String = ""
            'AreaTypeの読込
            Select Case gdbRD.Item("ApplyKbn")
                Case 0
                    AreaType = ""
                    If gdbRD.Item("RoomType") = "機器設定なし" Then
                        AreaType = "対象外"
                    End If
                Case 1
                    AreaType = "対象外"
                Case 2
                    AreaType = "個別"
                Case 3
                    AreaType = "全体"
                    flexRoom.SetData(S, 10, False)
                    flexRoom.SetData(S, 11, False)
                Case 5, 51
                    AreaType = "共用1"
                Case 52
                    AreaType = "共用2"
                Case 53
                    AreaType = "共用3"
                Case 54
                    AreaType = "共用4"
                Case 55
                    AreaType = "共用5"
                Case 56
                    AreaType = "共用6"
            End Select
            flexRoom.SetData(S, 3, AreaType)

            Dim intSKbn As Short
            Dim strInput As String = gdbRD.Item("ApplyKbn").ToString
            ' Column 2 keeps the numeric code, with 5 stored as 51 so both codes for 共用1 carry one
            ' ID.
            intSKbn = CIntSafty(strInput)
            If intSKbn = 5 Then
                intSKbn = 51 '共用1ID
            End If
            flexRoom.Item(S, 2) = intSKbn

            ' Column 0 holds the area number: an AreaNo that parses to 0 becomes 1, and code 2
            ' (個別) always gets 0.
            strInput = gdbRD.Item("AreaNo").ToString
            Dim intSNo As Short = CIntSafty(strInput)
            If intSNo = 0 Then
                intSNo = 1
            End If
            If intSKbn = 2 Then
                intSNo = 0 '個別は0
            End If


            flexRoom.Item(S, 0) = intSNo
            ' For code 3 the 全体 label set above is replaced by 共用n from the area number, e.g.
            ' AreaNo 0 becomes 1 and gives 共用1; numbers outside 1 to 6 also fall back to 共用1.
            If intSKbn = 3 Then
                Select Case intSNo
                    Case 1
                        AreaType = "共用1"
                    Case 2
                        AreaType = "共用2"
                    Case 3
                        AreaType = "共用3"
                    Case 4
                        AreaType = "共用4"
                    Case 5
                        AreaType = "共用5"
                    Case 6
                        AreaType = "共用6"
                    Case Else
                        AreaType = "共用1"
                End Select
                flexRoom.Item(S, 3) = AreaType
            End If

            '
            '用途
            '
            Dim RoomTypeID As String = "" '中身書き込み
            ' RoomTypeID 1 to 7 maps to the usage label written to column 12, and 0 or an unknown
            ' ID gives an empty cell.
            Select Case gdbRD.Item("RoomTypeID")
                Case 0
                    RoomTypeID = ""
                Case 1
                    RoomTypeID = "居室(給気)"
                Case 2
                    RoomTypeID = "トイレ(排気)"
                Case 3
                    RoomTypeID = "洗面所(排気)"
                Case 4
                    RoomTypeID = "浴室(排気)"
                Case 5
                    RoomTypeID = "廊下(排気)"
                Case 6
                    RoomTypeID = "レンジ(排気)"
                Case 7
                    RoomTypeID = "その他(排気)"
                Case Else
                    RoomTypeID = ""
            End Select
            flexRoom.SetData(S, 12, RoomTypeID)

            '
            'リンク給排気を読込
            Dim intOutside As Short = 0
            Dim PlumType As String = "" '中身書き込み
            intOutside = gdbRD.Item("RoomBlockID")

            'RoomBlockIDより作成 2009/4/22
            If intOutside = 0 Then
                Select Case gdbRD.Item("RoomType")
                    Case "居室(給気)"
                        intOutside = 8
                    Case "トイレ(排気)"
                        intOutside = 1
                    Case "洗面所(排気)"
                        intOutside = 2
                    Case "浴室(排気)"
                        intOutside = 3
                    Case "廊下(排気)"
                        intOutside = 1
                    Case "レンジ(排気)"
                        intOutside = 7
                    Case "その他(排気)"
                        intOutside = 6
                End Select
            End If

            flexRoom.SetData(S, 17, intOutside) 'RoomBlockID
        Loop
        ' The reader must be closed here because the per-room product queries below reuse gcmd and
        ' gdbRD.
        gdbRD.Close()


        'FloorNewを生成する
        Dim lFloorNum As Short = 0
        Dim strFloor As String = ""

        ' Column 4 is rebuilt from the FloorID in column 1, replacing the FloorNew value read
        ' above: FloorIDs 1 to 9 take the matching L_W.Floor_n text and others become empty. This
        ' must run before the product pass, which overwrites column 1 with KikiFlg for types 1 and
        ' 2.
        For S = 1 To flexRoom.Rows.Count - 1
            lFloorNum = flexRoom.Item(S, 1)
            Select Case lFloorNum
                Case 1
                    strFloor = L_W.Floor_1
                Case 2
                    strFloor = L_W.Floor_2
                Case 3
                    strFloor = L_W.Floor_3
                Case 4
                    strFloor = L_W.Floor_4
                Case 5
                    strFloor = L_W.Floor_5
                Case 6
                    strFloor = L_W.Floor_6
                Case 7
                    strFloor = L_W.Floor_7
                Case 8
                    strFloor = L_W.Floor_8
                Case 9
                    strFloor = L_W.Floor_9
                Case Else
                    strFloor = ""
            End Select
            flexRoom.Item(S, 4) = strFloor
        Next S

        'ここから下の機器データを読み込む
        If flexRoom.Rows.Count > 1 Then
            ' intKikiCount starts as the room row count and grows by one with each inserted row.
            intKikiCount = flexRoom.Rows.Count - 1

            ' VB evaluates the For upper bound once, so +50 is the headroom for inserted rows,
            ' while Exit For compares against the live count; rows past that headroom are not
            ' visited.
            For S = 1 To intKikiCount + 50
                If S > intKikiCount Then Exit For
                ' k counts the products accepted for the current room, so only the second and
                ' later ones trigger an insert.
                k = 0
                'ここから下の機器データを読み込む
                lngRoomID = flexRoom.GetData(S, 22)

                ' Products with RoomIDSub 99 are excluded.
                gcmd.CommandText = "SELECT * FROM tblHinban WHERE RoomID=" & lngRoomID & " AND RoomIDSub<>99"
                gdbRD = gcmd.ExecuteReader

                Do Until (gdbRD.Read = False)
                    ' Empty and # part numbers are skipped and do not count toward k.
                    If gdbRD.Item("Hinban") <> "" And gdbRD.Item("Hinban") <> "#" Then
                        If intType = 1 Or intType = 2 Then
                            ' For types 1 and 2, each extra product gets a new row below, with
                            ' columns 0 to 29 copied from the row above and then overwritten with
                            ' its own data. Moving S onto the new row also makes the For loop
                            ' continue after it, so the copied rows, which share the RoomID, are
                            ' not queried again. For example, a room with three products becomes
                            ' three rows.
                            If k > 0 Then
                                'Insert
                                S = S + 1
                                flexRoom.Rows.Insert(S)
                                intKikiCount = intKikiCount + 1
                                For rr As Short = 0 To 29             '１段下がコピー
                                    flexRoom.SetData(S, rr, flexRoom.GetData(S - 1, rr))
                                Next
                            End If
                        End If

                        ' For other types no rows are inserted, so every product writes into the
                        ' same row and the last one read stays.
                        flexRoom.SetData(S, 29, gdbRD.Item("Hinban")) '品番
                        flexRoom.SetData(S, 23, gdbRD.Item("RoomIDSub")) 'RoomSub
                        If intType = 1 Or intType = 2 Then
                            flexRoom.SetData(S, 1, gdbRD.Item("KikiFlg"))

                        End If
                        If intType = 1 Or intType = 2 Then
                            ' KikiType 0 marks the row as 常時 (flag column 10). Any other value
                            ' marks it as 局所 (column 11) and colors columns 0 to 29 green.
                            If gdbRD.Item("KikiType") = 0 Then
                                flexRoom.SetData(S, 10, True)
                                flexRoom.SetData(S, 11, False)
                                flexRoom.SetData(S, 6, "常時") '局排気種類
                            Else
                                flexRoom.SetData(S, 10, False)
                                flexRoom.SetData(S, 11, True)
                                flexRoom.SetData(S, 6, "局所")
                                '行全体を緑にする
                                Dim ts As CellStyle = flexRoom.Styles.Add("Green")
                                ts.ForeColor = Color.Green
                                Dim cr As CellRange = flexRoom.GetCellRange(S, 0, S, 29)
                                cr.Style = ts
                            End If
                        End If

                        k = k + 1
                    End If
                Loop
                gdbRD.Close()
            Next

            ' When there is at least one row, the selection covers all columns of the first data
            ' row.
            flexRoom.Row = 1
            flexRoom.RowSel = 1
            flexRoom.Col = 0
            flexRoom.ColSel = flexRoom.Cols.Count - 1

        End If


    End Sub


End Module
