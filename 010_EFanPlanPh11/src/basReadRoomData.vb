' Fills a room grid from the project database in three passes that share the global gcmd command
' and gdbRD reader: rooms from tblRoom, product numbers from tblHinban joined per row by RoomID,
' then sub-rows from tblRoomCalc. Codes in each record are turned into display labels, floor names
' are taken from L_W, and missing room IDs are filled from frmMain.mlngRoomID. The tblRoomCalc
' pass and the ID fill work on frmMain.flexRoom, while the other passes work on the grid that is
' passed in. Option Strict Off lets the untyped reader values be compared and assigned directly.
Option Strict Off
Option Explicit On

Module basReadRoomData
    ''' <summary>
    ''' intType chooses which drawings are loaded: 0 and 99 load ZumenID below 9, 8 loads only
    ''' ZumenID 8, and 1 or 2 load the current drawing plus 8 to 10. Only 1 and 2 add extra rows for
    ''' a second product number and fill the exhaust-kind columns.
    ''' </summary>
    Public Sub ReadRoomData(ByRef flexRoom As C1.Win.C1FlexGrid.C1FlexGrid, ByRef intType As Short)
        Dim ii As Short
        Dim ij As Short
        Dim i As Short
        Dim intFloor As Short
        Dim j As Short
        Dim k As Short
        Dim lngRoomID As Long
        Dim strsql As String
        Dim strFloor As String
        Dim strRoomName As String
        Dim strSyousai As String
        Dim strHinban As String
        Dim intZikuNo As Short
        Dim intZikuNoNew As Short
        Dim cs As C1.Win.C1FlexGrid.CellRange
        Dim cell As C1.Win.C1FlexGrid.CellRange
        Dim cst As C1.Win.C1FlexGrid.CellStyle
        Dim intFloorSeq As Short
        Dim intFloorNo As Short
        Dim intZikuSeq As Short
        Dim intRoomID As Short
        Dim intRSeq As Short
        Dim r As Short
        Dim p As Short
        Dim intFlag As Short
        Dim intArea As Short
        Dim intApplyKbn As Short

        strsql = ""
        strFloor = ""
        ' Only the header row is kept, so every record appended below starts at row 1.
        flexRoom.Rows.Count = 1

        If intType = 0 Then
            strsql = "select * from tblRoom where ZumenID<9 order by SeqNumber"
        ElseIf intType = 1 Then
            ' The current drawing's ID is read from row 0 of frmMain.flexZumen, at column
            ' L_W.ZumenID - 1.
            strsql = "select * from tblRoom where ZumenID=" & CInt(frmMain.flexZumen(0, L_W.ZumenID - 1).Value) &
                     " or ZumenID=8 or ZumenID=9 or ZumenID=10 order by SeqNumber"
        ElseIf intType = 2 Then
            strsql = "select * from tblRoom where ZumenID=" & CInt(frmMain.flexZumen(0, L_W.ZumenID - 1).Value) &
                     " or ZumenID=8 or ZumenID=9 or ZumenID=10 order by SeqNumber"
        ElseIf intType = 8 Then
            strsql = "select * from tblRoom where ZumenID=8 order by SeqNumber"
        ElseIf intType = 99 Then
            strsql = "select * from tblRoom where ZumenID<9 order by SeqNumber"
        End If

        ' One command and reader pair is reused for every query, so each reader is closed before
        ' the next ExecuteReader.
        gcmd.CommandText = strsql
        gdbRD = gcmd.ExecuteReader

        While gdbRD.Read
            flexRoom.Rows.Add()
            intFloor = flexRoom.Rows.Count - 1
            flexRoom.SetData(intFloor, 1, gdbRD.Item("FloorID"))
            flexRoom.SetData(intFloor, 4, gdbRD.Item("FloorNew"))
            flexRoom.SetData(intFloor, 5, gdbRD.Item("RoomName"))
            ' Column 5 is first filled with the raw name, then overwritten with the name trimmed
            ' and stripped of CR and LF.
            strRoomName = Trim(gdbRD.Item("RoomName").ToString())
            '2025CAD No38 Del 20251202 S
            strRoomName = strRoomName.Replace(vbCr, "").Replace(vbLf, "")
            '2025CAD No38 Del 20251202 E
            flexRoom(intFloor, 5) = strRoomName
            flexRoom.SetData(intFloor, 9, gdbRD.Item("RoomHeight"))
            flexRoom.SetData(intFloor, 12, gdbRD.Item("RoomType"))
            flexRoom.SetData(intFloor, 21, gdbRD.Item("CalcType"))
            flexRoom.SetData(intFloor, 7, gdbRD.Item("RoomAreaInputJou"))
            flexRoom.SetData(intFloor, 8, gdbRD.Item("RoomArea"))
            flexRoom.SetData(intFloor, 15, gdbRD.Item("RoomCapacity"))
            flexRoom.SetData(intFloor, 22, gdbRD.Item("RoomID"))
            flexRoom.SetData(intFloor, 13, gdbRD.Item("Ventilation"))
            ' Only code 1 shows the beige label; 0 and any other value show white.
            Select Case gdbRD.Item("ColorCode")
                Case 0
                    flexRoom.SetData(intFloor, 20, "白色")
                Case 1
                    flexRoom.SetData(intFloor, 20, "ﾍﾞｰｼﾞｭ色")
                Case Else
                    flexRoom.SetData(intFloor, 20, "白色")
            End Select
            flexRoom.SetData(intFloor, 24, gdbRD.Item("MatArea"))
            flexRoom.SetData(intFloor, 18, gdbRD.Item("ZumenID"))
            '2023覚書No.10_No.24対応(2023/01/05) S
            If gdbRD.Item("ZumenID") < 8 Then
                flexRoom.SetData(intFloor, 19, "図面" & gdbRD.Item("ZumenID"))
            Else
                flexRoom.SetData(intFloor, 19, "未設定")
            End If
            '2023覚書No.10_No.24対応(2023/01/05) E
            If gdbRD.Item("KikiType_0") = 1 Then
                flexRoom.SetData(intFloor, 10, True)
            Else
                flexRoom.SetData(intFloor, 10, False)
            End If

            If gdbRD.Item("KikiType_1") = 1 Then
                flexRoom.SetData(intFloor, 11, True)  '局所換気
            Else
                flexRoom.SetData(intFloor, 11, False)  '局所換気
            End If

            flexRoom.SetData(intFloor, 25, gdbRD.Item("X1"))
            flexRoom.SetData(intFloor, 26, gdbRD.Item("Y1"))
            flexRoom.SetData(intFloor, 27, gdbRD.Item("X2"))
            flexRoom.SetData(intFloor, 28, gdbRD.Item("Y2"))


            ' strsql is reused here as the ApplyKbn label that is written to column 3.
            strsql = ""
            Select Case gdbRD.Item("ApplyKbn")
                Case 0
                    strsql = ""
                    ' With code 0, the label is set only when the raw RoomType text marks a room
                    ' with no equipment; otherwise it stays empty.
                    If gdbRD.Item("RoomType") = "機器設定なし" Then
                        strsql = "対象外"
                    End If
                Case 1
                    strsql = "対象外"
                Case 2
                    strsql = "個別"
                Case 3
                    strsql = "全体"
                    ' Whole-building ventilation clears both exhaust checkboxes, even when the
                    ' KikiType flags set them above.
                    flexRoom.SetData(intFloor, 10, False)
                    flexRoom.SetData(intFloor, 11, False)
                Case 5, 51
                    strsql = "共用1"
                Case 52
                    strsql = "共用2"
                Case 53
                    strsql = "共用3"
                Case 54
                    strsql = "共用4"
                Case 55
                    strsql = "共用5"
                Case 56
                    strsql = "共用6"
            End Select
            flexRoom.SetData(intFloor, 3, strsql)

            ' The numeric code goes to column 2, with 5 folded into 51 so that both map to the
            ' same shared group 1.
            intApplyKbn = CIntSafty(gdbRD.Item("ApplyKbn").ToString)
            If intApplyKbn = 5 Then intApplyKbn = 51    '2019.12.20 『外廊下～』

            flexRoom(intFloor, 2) = intApplyKbn

            ' Column 0 holds the area number. A missing or zero AreaNo becomes 1, and an
            ' individual room (code 2) is forced to 0.
            intZikuNoNew = CIntSafty(gdbRD.Item("AreaNo").ToString)

            If intZikuNoNew = 0 Then intZikuNoNew = 1

            If intApplyKbn = 2 Then
                intZikuNoNew = 0
            End If

            flexRoom(intFloor, 0) = intZikuNoNew

            ' For whole-building rooms, the label comes from the area number instead. For example,
            ' AreaNo 4 gives case 3, which is "共用4", and any area above 6 falls back to "共用1".
            If intApplyKbn = 3 Then
                Select Case intZikuNoNew - 1
                    Case 0
                        strsql = "共用1"
                    Case 1
                        strsql = "共用2"
                    Case 2
                        strsql = "共用3"
                    Case 3
                        strsql = "共用4"
                    Case 4
                        strsql = "共用5"
                    Case 5
                        strsql = "共用6"
                    Case Else
                        strsql = "共用1"
                End Select
                flexRoom(intFloor, 3) = strsql
            End If

            strsql = ""
            ' Column 12 is overwritten here, so the label built from RoomTypeID replaces the
            ' RoomType text stored above. Unknown IDs give an empty cell.
            Select Case gdbRD.Item("RoomTypeID")
                Case 0
                    strsql = ""
                Case 1
                    strsql = "居室(給気)"
                Case 2
                    strsql = "トイレ(排気)"
                Case 3
                    strsql = "洗面所(排気)"
                Case 4
                    strsql = "浴室(排気)"
                Case 5
                    strsql = "廊下(排気)"
                Case 6
                    strsql = "レンジ(排気)"
                Case 7
                    strsql = "その他(排気)"
                Case Else
                    strsql = ""
            End Select
            flexRoom.SetData(intFloor, 12, strsql)

            intFloorSeq = 0
            strsql = ""
            ' Column 17 takes RoomBlockID. When that is 0, a default is chosen from the RoomType
            ' text; an unmatched type leaves 0.
            intFloorSeq = gdbRD.Item("RoomBlockID")
            If intFloorSeq = 0 Then
                Select Case gdbRD.Item("RoomType")
                    Case "居室(給気)"
                        intFloorSeq = 8
                    Case "トイレ(排気)"
                        intFloorSeq = 1
                    Case "洗面所(排気)"
                        intFloorSeq = 2
                    Case "浴室(排気)"
                        intFloorSeq = 3
                    Case "廊下(排気)"
                        intFloorSeq = 1
                    Case "レンジ(排気)"
                        intFloorSeq = 7
                    Case "その他(排気)"
                        intFloorSeq = 6
                    Case Else
                End Select
            End If
            flexRoom.SetData(intFloor, 17, intFloorSeq)

        End While
        gdbRD.Close()

        '階、部屋名の設定
        intFloorNo = 0
        strFloor = ""
        For ii = 1 To flexRoom.Rows.Count - 1
            ' Column 1 holds FloorID, which counts from 1, so FloorID 3 uses case 2, L_W.Floor_3.
            ' Values outside 1 to 9 give an empty floor name.
            intFloorNo = flexRoom(ii, 1)
            '2023覚書No.02_No.04対応(2023/01/05) S
            Select Case intFloorNo - 1
                '2023覚書No.02_No.04対応(2023/01/05) E
                Case 0
                    strFloor = L_W.Floor_1
                Case 1
                    strFloor = L_W.Floor_2
                Case 2
                    strFloor = L_W.Floor_3
                Case 3
                    strFloor = L_W.Floor_4
                Case 4
                    strFloor = L_W.Floor_5
                Case 5
                    strFloor = L_W.Floor_6
                Case 6
                    strFloor = L_W.Floor_7
                Case 7
                    strFloor = L_W.Floor_8
                Case 8
                    strFloor = L_W.Floor_9
                Case Else
                    strFloor = ""
            End Select
            flexRoom(ii, 4) = strFloor
        Next ii

        If flexRoom.Rows.Count > 1 Then
            ' i is the last data row, and it grows as product rows are inserted, so rows added
            ' below are still bounded by the loop.
            i = flexRoom.Rows.Count - 1
            ' The For limit is evaluated once, so the live check against i ends the loop; the
            ' largest Short leaves room for rows inserted below.
            For ik As Short = 1 To Short.MaxValue
                If ik > i Then Exit For
                ' intFlag counts the product numbers already placed for this room, which tells the
                ' loop whether the current row is already taken.
                intFlag = 0
                lngRoomID = flexRoom.GetData(ik, 22)
                gcmd.CommandText = "SELECT * FROM tblHinban WHERE RoomID=" & lngRoomID & " AND RoomIDSub<>99"
                gdbRD = gcmd.ExecuteReader
                While gdbRD.Read
                    ' Empty and "#" product numbers are skipped and do not count toward intFlag.
                    If gdbRD.Item("Hinban") <> "" And gdbRD.Item("Hinban") <> "#" Then
                        ' For types other than 1 and 2, each later product number overwrites the
                        ' same row, so the last one read remains.
                        If intType = 1 Or intType = 2 Then
                            '局所換気且つ常時換気がある部屋は局所換気も製品型格を入れる為、行追加
                            If intFlag > 0 Then
                                ' The copy goes directly below the room's current row, and ik
                                ' moves onto it. For example, a room on row 3 with two product
                                ' numbers fills row 3, inserts a copy at row 4, and the next outer
                                ' pass resumes at row 5, the room that was on row 4.
                                ik = ik + 1
                                flexRoom.Rows.Insert(ik)
                                i = i + 1
                                For ip As Short = 0 To 29
                                    flexRoom.SetData(ik, ip, flexRoom.GetData(ik - 1, ip))
                                Next ip
                            End If
                        End If
                        ' Columns 0 to 29 were copied from the row above, so these writes replace
                        ' the copied product number and sub ID.
                        flexRoom.SetData(ik, 29, gdbRD.Item("Hinban"))
                        flexRoom.SetData(ik, 23, gdbRD.Item("RoomIDSub"))
                        ' Column 1 held FloorID, but for displayed drawings it now holds KikiFlg
                        ' from the product record.
                        If intType = 1 Or intType = 2 Then  ' 表示図面
                            flexRoom.SetData(ik, 1, gdbRD.Item("KikiFlg"))
                        End If
                        If intType = 1 Or intType = 2 Then  ' 表示図面
                            ' KikiType 0 marks the row as continuous exhaust; any other value
                            ' marks it as local ventilation and colours the whole row green.
                            If gdbRD.Item("KikiType") = 0 Then
                                flexRoom.SetData(ik, 10, True)  '常時排気
                                flexRoom.SetData(ik, 11, False) '局所換気
                                flexRoom.SetData(ik, 6, "常時")
                            Else
                                flexRoom.SetData(ik, 10, False)  '常時排気
                                flexRoom.SetData(ik, 11, True)  '局所換気
                                flexRoom.SetData(ik, 6, "局所")
                                cst = flexRoom.Styles.Add("Green")
                                cst.ForeColor = Color.Green
                                cs = flexRoom.GetCellRange(ik, 0, ik, 29)
                                cs.Style = cst
                            End If
                            ' The notch columns 31 and 32 lie outside the copied range, so they
                            ' are set only here, for each product row.
                            flexRoom(ik, 31) = CIntSafty(gdbRD.Item("SelectNotch").ToString)   '選択ノッチ数
                            flexRoom(ik, 32) = Trim(gdbRD.Item("NotchType").ToString)   'ノッチ型
                        End If
                        intFlag = intFlag + 1
                    End If
                End While
                gdbRD.Close()
            Next ik

            intZikuSeq = 0
            intRoomID = 0
            intRSeq = 0
            r = 0
            ' Calculation records are read in SeqNumber order, and each is inserted as a new row
            ' under its room in frmMain.flexRoom.
            gcmd.CommandText = "SELECT * FROM tblRoomCalc ORDER BY SeqNumber"
            gdbRD = gcmd.ExecuteReader

            While gdbRD.Read
                intZikuSeq = gdbRD.Item("SeqNumber")
                intRoomID = gdbRD.Item("RoomID")
                ' The first row whose column 22 matches the RoomID as a whole string; if none
                ' matches, this record is skipped.
                intRSeq = frmMain.flexRoom.FindRow(CStr(intRoomID), 1, 22, False, True, False)
                ' -1 means no row carries this RoomID, so the calculation record is not shown.
                If intRSeq = -1 Then
                    Continue While
                End If

                ' The scan moves intRSeq to the last consecutive row with this RoomID and stops at
                ' the first different one. For example, RoomID 7 on rows 4 and 5 with RoomID 9 on
                ' row 6 gives intRSeq 5, and the new row goes in at 6.
                For r = intRSeq + 1 To frmMain.flexRoom.Rows.Count - 1
                    If frmMain.flexRoom(r, 22) = intRoomID Then
                        intRSeq = r
                    End If
                    If frmMain.flexRoom(r, 22) <> intRoomID Then
                        GoTo fff
                    End If
                Next r
fff:
                ' intZikuSeq now holds a row index, not a SeqNumber. Each inserted row is later
                ' given this RoomID, so a second record for the same room lands after the first.
                intZikuSeq = intRSeq + 1
                frmMain.flexRoom.AddItem("", intZikuSeq)

                If Not IsDBNull(gdbRD.Item("RoomName")) Then frmMain.flexRoom(intZikuSeq, 5) = gdbRD.Item("RoomName")
                frmMain.flexRoom(intZikuSeq, 8) = gdbRD.Item("RoomArea")
                frmMain.flexRoom(intZikuSeq, 9) = gdbRD.Item("RoomHeight")
                frmMain.flexRoom(intZikuSeq, 15) = gdbRD.Item("RoomCapacity")

                If gdbRD.Item("ApplyKbn") = 1 Then
                    frmMain.flexRoom(intZikuSeq, 3) = "対象外"
                End If
                frmMain.flexRoom(intZikuSeq, 16) = ""
                ' Column 30 is set to 1 on every row inserted from tblRoomCalc.
                frmMain.flexRoom(intZikuSeq, 30) = 1
                frmMain.flexRoom(intZikuSeq, 1) = gdbRD.Item("FloorID")
                Dim idSort As Short
                Dim sbid As Short

                idSort = CIntSafty(gdbRD.Item("RoomID").ToString)
                sbid = CIntSafty(gdbRD.Item("RoomIDSub").ToString)

                intArea = 0
                intApplyKbn = 0
                intFlag = 0
                intZikuNo = 0
                ' The walk goes upward to the nearest row whose Syousai column is 0, and copies
                ' that row's ApplyKbn and area number into the new row.
                For p = intZikuSeq - 1 To 1 Step -1
                    If CIntSafty(frmMain.flexRoom(p, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                        intApplyKbn = frmMain.flexRoom(p, 2)
                        frmMain.flexRoom(intZikuSeq, 2) = intApplyKbn
                        intZikuNo = CIntSafty(frmMain.flexRoom(p, flexRoomTextMatrixIndex.Area))
                        frmMain.flexRoom(intZikuSeq, 0) = intZikuNo
                        frmMain.flexRoom(intZikuSeq, 22) = CIntSafty(frmMain.flexRoom(p, flexRoomTextMatrixIndex.RoomID))
                        frmMain.flexRoom(intZikuSeq, 23) = CIntSafty(frmMain.flexRoom(p, flexRoomTextMatrixIndex.RoomIDSub))
                        Exit For
                    End If
                Next p

                ' RoomID and RoomIDSub always end up as the calculation record's own values,
                ' replacing those copied from the row above.
                frmMain.flexRoom(intZikuSeq, 22) = gdbRD.Item("RoomID")
                frmMain.flexRoom(intZikuSeq, 23) = gdbRD.Item("RoomIDSub")

                ' The new row, from column 1 to the last, shows as cyan text typed as a string
                ' with no drop-down list.
                cst = frmMain.flexRoom.Styles.Add("emp")
                cst.DataType = Type.GetType("System.String")
                cell = frmMain.flexRoom.GetCellRange(intZikuSeq, 1, intZikuSeq, frmMain.flexRoom.Cols.Count - 1)
                cell.Style = cst
                cst.ForeColor = Color.Cyan
                cell.Style = cst
                cst.ComboList = ""
                cell.Style = cst

            End While
            gdbRD.Close()

            Dim idSort2 As Long
            idSort2 = 0
            ' Rows with Syousai 0 receive a new ID when their RoomID is 0, and rows with Syousai 1
            ' inherit it. For example, if mlngRoomID is 12, a room row with ID 0 gets 13, and a
            ' Syousai 1 row below it with ID 0 also gets 13.
            For i = 1 To frmMain.flexRoom.Rows.Count - 1
                If CIntSafty(frmMain.flexRoom(i, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                    idSort2 = CLngSafty(frmMain.flexRoom(i, flexRoomTextMatrixIndex.RoomID))
                    If idSort2 = 0 Then
                        frmMain.mlngRoomID = frmMain.mlngRoomID + 1
                        frmMain.flexRoom(i, 22) = frmMain.mlngRoomID
                        idSort2 = frmMain.mlngRoomID
                    End If
                Else
                    ' A Syousai 1 row that comes before any Syousai 0 row takes idSort2's starting
                    ' value of 0.
                    If CIntSafty(frmMain.flexRoom(i, flexRoomTextMatrixIndex.Syousai)) = 1 Then
                        If CLngSafty(frmMain.flexRoom(i, flexRoomTextMatrixIndex.RoomID)) = 0 Then
                            frmMain.flexRoom(i, 22) = idSort2
                        End If
                    End If
                End If
            Next i

            ' The first data row is selected across all columns; this is reached only when at
            ' least one data row exists.
            flexRoom.Row = 1
            flexRoom.RowSel = 1
            flexRoom.Col = 0
            flexRoom.ColSel = flexRoom.Cols.Count - 1
        End If
    End Sub

End Module
