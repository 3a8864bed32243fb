' Loads a project's saved rooms, fans and fan members from tblRoom, tblHinban and tblBuzai into
' the flexSelect and flexOther grids on frmMain, then works out ventilation need and fit.
' ReadRoomDataSen fills flexSelect with one row per KikiType 0 room plus one inserted row per
' further fan record, calling CalcNeedQforflexSelect for each row's rate and need. It fills
' flexOther the same way for KikiType 1 rooms, refreshes unit prices through GetTanka, and calls
' CalcEffect last. CalcEffect sums each area's rows into the summary rows, the fit marks and
' Area_Data. All queries share gcmd and gdbRD, so each reader is closed before the next query
' runs, and column 39 (RoomIDSub, 0 on a room's own row) is what ties a room's extra rows to it in
' every step.
Option Strict Off
Option Explicit On
Imports System.Data.Oledb
Imports C1.Win.C1FlexGrid
Module basReadRoomDataSen
    'EXCEL出力データコード
    Public Enum AutoHinCode
        ''' <summary>
        ''' Values run up from 0 by one in member order, so each value equals the member's position;
        ''' a member put in mid-list shifts every later value.
        ''' </summary>
        GroupNo = 0         'グループ№ 0
        GroupName = 1       'グループ名称
        RecNo = 2           'レコード№
        ButtonNo = 3        'ボタン№
        ButtonName = 4      'ボタン名称
        Code1 = 5           '品番コード
        Limited_flg = 6     '製品限定①
        Class_flg = 7       '製品分類区分
        RoomNo = 8          '室名称
        OrderNo = 9         '発注数
        RelationNo = 10     '関連ボタン№
        Action_flg = 11     '動作コード
        Floor_flg = 12      '階コード
        Judge_flg = 13      '処理コード  13
        Hinban = 14         '品番       14
        addPN = 15          '追加品　　 ＋／－
        Hinban_SA = 16      '品番（サ） 16
        flgSW = 17          '運転SW     17
        chk = 18            'チェック      18
    End Enum
    Public mintJudge_flg As Short

    ''' <summary>
    ''' Rebuilds both grids in a fixed order: room rows, rate and need, fans, members, flexOther
    ''' rooms with their fans and members, price refresh, then CalcEffect. Columns written through
    ''' frmMain.flexSelect (such as 42) are read back through the flexSelect argument, so the
    ''' argument is expected to be that same grid.
    ''' </summary>
    Sub ReadRoomDataSen(ByRef flexSelect As C1FlexGrid)


        Dim intRow As Short
        Dim intCol As Short
        Dim intEndRow As Short
        Dim junEnd As Short
        Dim intResult As Short
        Dim junIndex As Short

        ' Counts the fan records read so far for the current room; 0 means the room's own row is
        ' being filled. In the flexOther room loop it instead marks that a 居室(給気) row for sub
        ' number 1 was added.
        Dim i0 As Short         '2017/09/19

        Dim strNeedQ0 As Decimal
        Dim strNeedQ As Decimal
        Dim strNeedQ1 As Decimal
        Dim intCalcType As Short
        Dim lonPower As Long
        Dim lonPrice As Integer
        Dim txt As String = ""

        '-------------------------------------------------------------------
        '対象室リスト表示　　Select_flex

        '   Get data from tblRoom to Select_flex

        '-------------------------------------------------------------------
        ' kukan１登録データを読む
        frmMain.flexSelect.Rows.Count = 4
        ' Cutting to four rows, inserting a fresh row 3 and removing the old one leaves the three
        ' header rows plus one empty row; that empty row stays last, and every room row is
        ' inserted above it.
        frmMain.flexSelect.AddItem("", 3)
        frmMain.flexSelect.RemoveItem(4)

        frmMain.flexOther.Rows.Count = 2
        ' Same reset for flexOther: one header row plus an empty last row.
        frmMain.flexOther.AddItem("", 1)
        frmMain.flexOther.RemoveItem(2)

        ' The SeqNumber order of this query is the row order of the grid.
        gcmd.CommandText = "select * from tblRoom " _
                            & " WHERE KikiType_0=1 " _
                            & "order by SeqNumber"
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read = True
            ' The leading tab leaves column 0 free for the label set below; the fields land in
            ' columns 1 to 13, with RoomArea in 7, RoomHeight in 8, RoomCapacity in 9, RoomID in
            ' 10 and Ventilation in 11. Inserting at Rows.Count - 1 keeps the empty row last, so
            ' the new row sits at Rows.Count - 2.
            frmMain.flexSelect.AddItem(Chr(9) & gdbRD("FloorNew").ToString & Chr(9) & gdbRD("RoomName").ToString & Chr(9) & gdbRD("RoomType").ToString & Chr(9) & gdbRD("CalcType").ToString & Chr(9) & gdbRD("RoomAreaInputM2").ToString & Chr(9) & gdbRD("RoomAreaInputJou").ToString _
            & Chr(9) & gdbRD("RoomArea").ToString & Chr(9) & gdbRD("RoomHeight").ToString & Chr(9) & Format(gdbRD("RoomCapacity"), "0.00") & Chr(9) & gdbRD("RoomID").ToString & Chr(9) & gdbRD("Ventilation").ToString & Chr(9) & gdbRD("ColorCode").ToString & Chr(9) & gdbRD("MatArea").ToString, frmMain.flexSelect.Rows.Count - 1)

            ' Column 43 holds the area number that CalcEffect uses to assign the row to an area.
            frmMain.flexSelect.Item(frmMain.flexSelect.Rows.Count - 2, 34) = gdbRD("ZumenID").ToString
            frmMain.flexSelect.Item(frmMain.flexSelect.Rows.Count - 2, 43) = gdbRD("AreaNo").ToString

            txt = ""
            ' ApplyKbn becomes the column 0 label that CalcEffect branches on: 1 gives 対象外, 2 個別,
            ' 3 全体, 5 and 51 give 共用1, and 52 to 56 give 共用2 to 共用6. A 0 leaves it blank except on
            ' a 機器設定なし room, which gets 対象外; any other value also leaves it blank, since txt was
            ' reset first.
            Select Case gdbRD("ApplyKbn")
                Case 0
                    txt = ""
                    If gdbRD("RoomType") = "機器設定なし" Then
                        txt = "対象外"
                    End If
                Case 1
                    txt = "対象外"
                Case 2
                    txt = "個別"
                Case 3
                    txt = "全体"
                Case 5, 51
                    txt = "共用1"
                Case 52
                    txt = "共用2"
                Case 53
                    txt = "共用3"
                Case 54
                    txt = "共用4"
                Case 55
                    txt = "共用5"
                Case 56
                    txt = "共用6"
            End Select

            frmMain.flexSelect.Item(frmMain.flexSelect.Rows.Count - 2, 0) = txt

            Dim str As String
            ' The name is written again over the raw text AddItem put in column 2, trimmed and
            ' with CR and LF removed, so a multi-line name shows on one line.
            str = Trim(gdbRD("RoomName").ToString)
            str = str.Replace(vbCr, "")
            str = str.Replace(vbLf, "")
            frmMain.flexSelect.Item(frmMain.flexSelect.Rows.Count - 2, 2) = str
        Loop
        ' Closed before the need pass, because CalcNeedQforflexSelect runs its own query through
        ' gcmd and gdbRD.
        gdbRD.Close()
        'CALC NEEDQ
        For intRow = 3 To frmMain.flexSelect.Rows.Count - 1
            ' A zero rate in column 11 is replaced by L_W.Vent before the need pass, since
            ' CalcNeedQforflexSelect takes its rate from this column.
            If CDecSafty(frmMain.flexSelect.Item(intRow, 11)) = 0 Then frmMain.flexSelect.Item(intRow, 11) = L_W.Vent
        Next
        ' Sets column 42 (rate used) and column 14 (need) on every row, the empty last row
        ' included; the fan pass below reads column 42.
        For intRow = 3 To frmMain.flexSelect.Rows.Count - 1
            CalcNeedQforflexSelect(intRow)
        Next

        'new read data
        intRow = 3
        ' intRow is the row being filled and moves past every inserted fan row, while junIndex
        ' only counts passes. The end row plus 50 just caps the pass count; the loop normally
        ' stops at the blank column 1 test or at an error in the need product below.
        intEndRow = frmMain.flexSelect.Rows.Count - 1
        junEnd = intEndRow + 50
        For junIndex = 3 To junEnd

            ' The blank test is made at junIndex, not at intRow.
            If Trim(frmMain.flexSelect.Item(junIndex, 1)) = "" Then
                Exit For
            End If


            ' Errors are trapped only around this product, and any error ends the whole fan pass.
            ' The product, column 9 volume times column 42 rate, is the need kept by a room
            ' without fans; e.g. 50.00 × 0.5 gives 25.00.
            On Error Resume Next
            strNeedQ = CDecSafty(frmMain.flexSelect.Item(intRow, 9)) * CDecSafty(flexSelect.GetData(intRow, 42))
            If Err.Number <> 0 Then
                On Error GoTo 0
                Exit For
            End If

            '--- 作成データ分の室を読込む
            gcmd.CommandText = "select * from tblHinban " _
                            & " WHERE RoomID=" & CLngSafty(flexSelect.GetData(intRow, 10)) & " AND KikiType=0 " _
                            & " order by RoomID,RoomIDSub"
            ' i0 restarts at 0 for each room, so the first fan record fills the room's own row.
            i0 = 0
            gdbRD = gcmd.ExecuteReader
            ' A room without KikiType 0 fans keeps its need and gets zero or blank product, count,
            ' capacity, power, price and flag columns; column 17 is not touched. Only one row is
            ' used, so intRow moves on by one.
            If gdbRD.HasRows = False Then
                flexSelect.SetData(intRow, 14, Format(strNeedQ, "0.00"))
                flexSelect.SetData(intRow, 15, 0)
                flexSelect.SetData(intRow, 16, 0)
                flexSelect.SetData(intRow, 18, 0)
                flexSelect.SetData(intRow, 22, "")
                flexSelect.SetData(intRow, 21, "")
                flexSelect.SetData(intRow, 23, 0)
                flexSelect.SetData(intRow, 30, 0)
                flexSelect.SetData(intRow, 31, 0)
                flexSelect.SetData(intRow, 32, 0)
                flexSelect.SetData(intRow, 33, 0)
                flexSelect.SetData(intRow, 35, 0)
                flexSelect.SetData(intRow, 38, 0)
                flexSelect.SetData(intRow, 20, "")
                flexSelect.SetData(intRow, 39, 0)
                flexSelect.SetData(intRow, 40, 0)
                flexSelect.SetData(intRow, 41, "")
                flexSelect.SetData(intRow, 44, 0)     '2017/09/19
                flexSelect.SetData(intRow, 45, "")    '2017/09/19
                intRow = intRow + 1
            Else

                Do While gdbRD.Read = True
                    ' From the second fan of a room on, a new row is inserted below and columns
                    ' 0–15 and the area number (43) are copied from the row above. Area, height, volume, rate and need are
                    ' then zeroed, so the area sums in CalcEffect count each room once. The need
                    ' and fit check are also carried only by the room's first row.
                    If i0 > 0 Then
                        flexSelect.Rows.Insert(intRow)
                        For intCol = 0 To 15
                            flexSelect.SetData(intRow, intCol, flexSelect.GetData(intRow - 1, intCol))
                        Next
                        flexSelect.SetData(intRow, 43, flexSelect.GetData(intRow - 1, 43))
                        '室名の表示を消す
                        flexSelect.Item(intRow, 0) = flexSelect.Item(intRow - 1, 0)
                        ' Column 39 first gets the record count; it is overwritten with RoomIDSub
                        ' further down.
                        flexSelect.SetData(intRow, 39, i0)
                        flexSelect.SetData(intRow, 5, 0)
                        flexSelect.SetData(intRow, 6, 0)
                        flexSelect.SetData(intRow, 7, 0)
                        flexSelect.SetData(intRow, 8, 0)
                        flexSelect.SetData(intRow, 9, 0)
                        flexSelect.SetData(intRow, 11, 0)
                        flexSelect.SetData(intRow, 14, 0)

                        ' Inserted fan rows show columns 4 to 15 in cyan; when the second record
                        ' arrives the room's own row is switched to blue, so the group stands out.
                        Dim asT As CellStyle = flexSelect.Styles.Add("Cyan")
                        asT.ForeColor = Color.Cyan
                        Dim cellRG As CellRange = flexSelect.GetCellRange(intRow, 4, intRow, 15)
                        cellRG.Style = asT

                        'REP 2009/02/18
                        If i0 = 1 Then
                            Dim asT2 As CellStyle = flexSelect.Styles.Add("Blue")
                            asT2.ForeColor = Color.Blue
                            Dim cellRG2 As CellRange = flexSelect.GetCellRange(intRow - 1, 4, intRow - 1, 15)
                            cellRG2.Style = asT2
                        End If
                    End If


                    ' On an inserted row column 9 was zeroed and column 42 is not copied, so this
                    ' product is 0 there; the result then passes through fRound_Cap with mode 1.
                    strNeedQ = CDecSafty(flexSelect.GetData(intRow, 9)) * CDecSafty(flexSelect.GetData(intRow, 42))
                    strNeedQ = fRound_Cap(1, strNeedQ)


                    '単数が0の時必要能力を設定
                    If CIntSafty(flexSelect.GetData(intRow, 39)) = 0 Then
                        If gdbRD("NeedQ") = 0 Then
                            flexSelect.SetData(intRow, 14, Format(strNeedQ, "0.00"))
                        Else
                            flexSelect.SetData(intRow, 14, Format(strNeedQ, "0.00"))
                        End If
                    End If

                    ' The fan record's capacities, bound for columns 16, 17 and 18 in the branches
                    ' below.
                    strNeedQ0 = gdbRD("EffectQ0")
                    strNeedQ = gdbRD("EffectQ")
                    strNeedQ1 = gdbRD("EffectQ1")

                    ' From here to the end of the record errors are skipped, so a field that fails
                    ' leaves that cell as it was while the rest of the record is still written.
                    On Error Resume Next
                    flexSelect.SetData(intRow, 15, gdbRD("NeedP"))

                    ' KikiFlg 1, 2, 12, 21 to 26 and 120 copy all three capacities as stored. For
                    ' any other KikiFlg, column 17 is written as 0.00 when EffectQ1 is nonzero and
                    ' KikiFlg is not 13, otherwise EffectQ; for rows not labelled 個別, CalcEffect
                    ' may later replace column 17 from columns 16 and 18.
                    Select Case gdbRD("KikiFlg")
                        Case 1, 2, 21, 22, 23, 24, 25, 26, 12, 120

                            flexSelect.SetData(intRow, 16, Format(strNeedQ0, "0.00"))
                            flexSelect.SetData(intRow, 17, Format(strNeedQ, "0.00"))
                            flexSelect.SetData(intRow, 18, Format(strNeedQ1, "0.00"))
                            '2021/01/19
                        Case Else
                            ' With DuctSw2 = 1 the values are formatted straight from the record;
                            ' the other branch uses the Decimals read above, with the same rule
                            ' for column 17.
                            If CLngSafty(gdbRD("DuctSw2")) = 1 Then
                                ' For KikiFlg 4 the capacity cell that counts is given a gold
                                ' background: column 18 when EffectQ1 is nonzero, otherwise column
                                ' 16.
                                If CIntSafty(gdbRD("KikiFlg").ToString) = 4 Then        '2019/01/14
                                    Dim asT As CellStyle = flexSelect.Styles.Add("Gold")
                                    asT.BackColor = Color.Gold
                                    Dim cellRG As CellRange
                                    If CDbl(gdbRD("EffectQ1").ToString) <> 0 And CDbl(gdbRD("KikiFlg").ToString) <> 13 Then
                                        cellRG = flexSelect.GetCellRange(intRow, 18, intRow, 18)
                                    Else
                                        cellRG = flexSelect.GetCellRange(intRow, 16, intRow, 16)
                                    End If
                                    cellRG.Style = asT

                                End If
                                flexSelect.SetData(intRow, 16, Format(gdbRD("EffectQ0"), "0.00"))
                                If CDbl(gdbRD("EffectQ1").ToString) <> 0 And CDbl(gdbRD("KikiFlg").ToString) <> 13 Then
                                    flexSelect.SetData(intRow, 17, Format(0, "0.00"))
                                Else
                                    flexSelect.SetData(intRow, 17, Format(gdbRD("EffectQ"), "0.00"))

                                End If
                                flexSelect.SetData(intRow, 18, Format(gdbRD("EffectQ1"), "0.00"))

                            Else
                                flexSelect.SetData(intRow, 16, Format(strNeedQ0, "0.00"))
                                If strNeedQ1 <> 0 And CDbl(gdbRD("KikiFlg").ToString) <> 13 Then
                                    flexSelect.SetData(intRow, 17, Format(0, "0.00"))
                                Else
                                    flexSelect.SetData(intRow, 17, Format(strNeedQ, "0.00"))

                                End If

                                flexSelect.SetData(intRow, 18, Format(strNeedQ1, "0.00"))

                            End If
                    End Select
                    ' A '#' code stands for no product: the code cell is emptied and the name cell
                    ' gets a single space, not an empty string.
                    If CStr(gdbRD("Hinban").ToString) = "#" Then
                        flexSelect.SetData(intRow, 22, "")
                        flexSelect.SetData(intRow, 21, " ")
                    Else
                        flexSelect.SetData(intRow, 22, gdbRD("Hinban").ToString)
                        flexSelect.SetData(intRow, 21, gdbRD("HinName").ToString)

                    End If

                    flexSelect.SetData(intRow, 23, gdbRD("Daisu"))
                    flexSelect.SetData(intRow, 30, gdbRD("CalcQ"))
                    flexSelect.SetData(intRow, 31, gdbRD("CalcP"))
                    flexSelect.SetData(intRow, 32, gdbRD("Power"))
                    lonPower = 0
                    ' Power divided by 1000, times 720, times gIni.sngRunCost, stored as a whole
                    ' number; e.g. Power 20 with a cost of 27 gives 0.02 × 720 × 27 = 388.8, kept
                    ' as 389.
                    lonPower = ((CSngSafty(gdbRD("Power").ToString) / 1000) * 720) * gIni.sngRunCost

                    flexSelect.SetData(intRow, 33, lonPower)

                    flexSelect.SetData(intRow, 35, gdbRD("Tanka"))
                    flexSelect.SetData(intRow, 38, gdbRD("KikiFlg"))
                    '2021/02/19
                    intCalcType = CIntSafty(gdbRD("CalcSyu"))
                    If intCalcType = 0 Then
                        Select Case gdbRD("KikiFlg")
                            Case 1, 2, 21, 22, 23, 24, 25, 26
                                flexSelect.SetData(intRow, 20, "個別")
                            Case Else
                                flexSelect.SetData(intRow, 20, "共用室")
                        End Select
                    Else
                        If intCalcType = 1 Then
                            flexSelect.SetData(intRow, 20, "個別")
                        Else
                            If intCalcType = 2 Then
                                flexSelect.SetData(intRow, 20, "共用室")
                            Else
                                flexSelect.SetData(intRow, 20, "")   '2021/02/19
                            End If
                        End If
                    End If
                    ' Column 39 ends up as RoomIDSub, not the count set on insert; CalcEffect and
                    ' the member query treat 0 here as the room's own row.
                    flexSelect.SetData(intRow, 39, gdbRD("RoomIDSub"))
                    ' A record with RoomIDSub above 0 brings its own ZumenID and room type into
                    ' columns 34 and 3.
                    If CIntSafty(gdbRD("RoomIDSub")) > 0 Then
                        flexSelect.SetData(intRow, 34, gdbRD("ZumenID"))
                        flexSelect.SetData(intRow, 3, gdbRD("RoomType").ToString)

                    End If
                    ' Column 40 is 0 for KikiFlg 1, 2, 21, 22, 25 and 26 and DuctSw2 for every
                    ' other flag, whatever the capacities; CalcEffect reads it as the switch for
                    ' the KikiFlg 13 scaling.
                    Select Case gdbRD("KikiFlg")
                        Case 1, 2, 21, 22, 25, 26
                            flexSelect.SetData(intRow, 40, 0)
                        Case Else
                            If gdbRD("EffectQ0") = 0 And gdbRD("EffectQ1") = 0 Then
                                flexSelect.SetData(intRow, 40, 0)
                                flexSelect.SetData(intRow, 40, gdbRD("DuctSw2"))
                            Else
                                flexSelect.SetData(intRow, 40, gdbRD("DuctSw2"))   '2020/10/26
                            End If

                    End Select

                    '-----------------------
                    flexSelect.SetData(intRow, 41, gdbRD("BikouNote").ToString)
                    flexSelect.SetData(intRow, 44, gdbRD("SelectNotch").ToString)
                    flexSelect.SetData(intRow, 45, gdbRD("NotchType").ToString)
                    On Error GoTo 0

                    i0 = i0 + 1
                    intRow = intRow + 1
                Loop

                ' Merging is enabled only for this room's rows (intRow - i0 to intRow - 1) and
                ' columns 0 to 2, so equal floor, name and label cells of one room merge.
                flexSelect.AllowMerging = AllowMergingEnum.Free

                If i0 > 0 Then
                    For intCol = intRow - i0 To intRow - 1
                        flexSelect.Rows(intCol).AllowMerging = True
                    Next
                    For intCol = 0 To 2
                        flexSelect.Cols(intCol).AllowMerging = True
                    Next
                End If
            End If
            ' Closed after every room so the next pass can reuse gcmd.
            gdbRD.Close()
        Next junIndex
        ' After all rooms the grid merges under RestrictCols, with columns 0 and 1 allowed.
        flexSelect.AllowMerging = AllowMergingEnum.RestrictCols
        flexSelect.Cols(1).AllowMerging = True
        flexSelect.AllowMerging = AllowMergingEnum.RestrictCols
        flexSelect.Cols(0).AllowMerging = True
        '----share data

        For intRow = 3 To flexSelect.Rows.Count - 1
            ' A row with a column 39 value is matched on RoomID and RoomIDSub, a row with column
            ' 39 empty on RoomID alone.
            If Trim(flexSelect.GetData(intRow, 39)) <> "" Then
                gcmd.CommandText = "select * from tblBuzai " _
                            & " WHERE RoomID=" & CLngSafty(flexSelect.GetData(intRow, 10)) _
                            & " AND RoomIDSub=" & CLngSafty(flexSelect.GetData(intRow, 39)) _
                            & " AND KikiType=0 " _
                            & " order by RoomID,RoomIDSub,Syu"
            Else
                gcmd.CommandText = "select * from tblBuzai " _
                            & " WHERE RoomID=" & CLngSafty(flexSelect.GetData(intRow, 10)) _
                            & " AND KikiType=0 " _
                            & " order by RoomID,RoomIDSub,Syu"
            End If
            i0 = 0
            gdbRD = gcmd.ExecuteReader
            ' With no members the member columns are cleared or zeroed; column 37 keeps what it
            ' had.
            If gdbRD.HasRows = False Then
                flexSelect.SetData(intRow, 25, "")
                flexSelect.SetData(intRow, 24, "")
                flexSelect.SetData(intRow, 26, 0)
                flexSelect.SetData(intRow, 28, "")
                flexSelect.SetData(intRow, 27, "")
                flexSelect.SetData(intRow, 29, 0)
                flexSelect.SetData(intRow, 36, 0)
            Else
                ' Syu 1 fills columns 24 to 26 and 36, Syu 2 fills 27 to 29 and 37, and Syu 11
                ' only its code in column 48; a later record with the same Syu overwrites an
                ' earlier one, and errors on any field are skipped.
                On Error Resume Next
                Do While gdbRD.Read = True

                    ' The Syu text is compared with a number, which under Option Strict Off
                    ' converts the text to a number.
                    If gdbRD("Syu").ToString = 1 Then

                        flexSelect.SetData(intRow, 25, gdbRD("HinbanB").ToString)

                        flexSelect.SetData(intRow, 24, gdbRD("HinName").ToString)
                        flexSelect.SetData(intRow, 26, gdbRD("Daisu"))
                        flexSelect.SetData(intRow, 36, gdbRD("Tanka"))

                    End If
                    If gdbRD("Syu").ToString = 2 Then

                        flexSelect.SetData(intRow, 28, gdbRD("HinbanB").ToString)
                        flexSelect.SetData(intRow, 27, gdbRD("HinName").ToString)
                        flexSelect.SetData(intRow, 29, gdbRD("Daisu"))
                        flexSelect.SetData(intRow, 37, gdbRD("Tanka"))


                    End If
                    If gdbRD("Syu").ToString = 11 Then

                        flexSelect.SetData(intRow, 48, gdbRD("HinbanB").ToString)

                    End If

                Loop
                On Error GoTo 0
            End If
            gdbRD.Close()
        Next intRow
        '  flexSelector/EffectControl_1
        '--------------------------------------------------------------
        intResult = 0

        ' flexOther takes rooms with KikiType_1 = 1 plus KikiType_0 rooms of RoomTypeID 6, in
        ' SeqNumber order.
        gcmd.CommandText = "select * from tblRoom " _
                            & " WHERE KikiType_1=1 OR (KikiType_0=1 AND RoomTypeID=6) " _
                            & "order by SeqNumber"
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read = True
            '--- レンジ（排気個別）？
            If gdbRD("RoomBlockID") = 12 And gdbRD("RoomType") = "居室(給気)" Then      '12に意味不明　2018/03/09
                frmMain.flexOther.AddItem(gdbRD("FloorNew").ToString & Chr(9) _
                        & gdbRD("RoomName").ToString & Chr(9) _
                        & "レンジ(排気)" & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) _
                        & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & gdbRD("RoomID").ToString, frmMain.flexOther.Rows.Count - 1)
                '202/01/15
            ElseIf gdbRD("RoomTypeID") = 6 And gdbRD("KikiType_0") = 1 Then
                frmMain.flexOther.AddItem(gdbRD("FloorNew").ToString & Chr(9) _
                        & gdbRD("RoomName").ToString & Chr(9) _
                        & "居室(給気)" & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) _
                        & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & gdbRD("RoomID").ToString, frmMain.flexOther.Rows.Count - 1)


            Else
                frmMain.flexOther.AddItem(gdbRD("FloorNew").ToString & Chr(9) _
                        & gdbRD("RoomName").ToString & Chr(9) _
                        & gdbRD("RoomType").ToString & Chr(9) _
                        & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) _
                        & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & gdbRD("RoomID").ToString, frmMain.flexOther.Rows.Count - 1)
            End If


            ' intResult counts every flexOther row added; if it stays 0 the grid is cut back to
            ' its header at the end.
            intResult = intResult + 1
            i0 = 0
            '2021/01/15
            If gdbRD("RoomTypeID") = 6 And gdbRD("KikiType_1") = 1 Then
                frmMain.flexOther.AddItem(gdbRD("FloorNew").ToString & Chr(9) _
                        & gdbRD("RoomName").ToString & Chr(9) _
                        & "居室(給気)" & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) _
                        & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & gdbRD("RoomID").ToString, frmMain.flexOther.Rows.Count - 1)

                frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 22) = 1
                i0 = 1
                intResult = intResult + 1
            End If


            ' gdbRD is still open on gcmd for the outer room loop, so the sub-number query uses
            ' its own command and reader on gcnDatabase, closed after each room.
            Dim cmd As New OleDbCommand
            cmd.Connection = gcnDatabase
            cmd.CommandText = "select * from tblHinban " _
                        & " WHERE RoomID=" & CLngSafty(gdbRD("RoomID").ToString) & " AND KikiType=1 AND RoomIDSub>0" _
                        & " order by RoomID,RoomIDSub"
            Dim dbRd1 As OleDbDataReader = cmd.ExecuteReader
            If dbRd1.HasRows = False Then
            Else
                Do While dbRd1.Read = True
                    ' i0 does not change inside this loop: without the marker row every sub number
                    ' above 0 gets a row, with it only those above 1. Each row stores its
                    ' RoomIDSub in column 22.
                    If i0 = 0 Or (i0 = 1 And dbRd1("RoomIDSub") > 1) Then

                        frmMain.flexOther.AddItem(gdbRD("FloorNew").ToString & Chr(9) _
                                & gdbRD("RoomName").ToString & Chr(9) _
                                & gdbRD("RoomType").ToString & Chr(9) _
                                & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) _
                                & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & gdbRD("RoomID").ToString, frmMain.flexOther.Rows.Count - 1)
                        intResult = intResult + 1
                        frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 22) = dbRd1("RoomIDSub")
                    End If
                Loop
            End If

            dbRd1.Close()
        Loop
        gdbRD.Close()

        '--------------------------------------------------------------------------------
        intRow = 1


        intEndRow = frmMain.flexOther.Rows.Count - 1


        ' Same walk as the flexSelect fan pass: intRow is the row being filled and moves past
        ' inserted rows, and the end row plus 50 only caps the passes.
        junEnd = intEndRow + 50

        For junIndex = 1 To junEnd  '　初期値
            i0 = 0
            ' Ends at the first row with RoomID 0 in column 13, normally the empty last row.
            If CLngSafty(frmMain.flexOther.GetData(intRow, 13)) = 0 Then Exit For

            ' Matching on the sub number in column 22 makes each row built above draw only its own
            ' sub's records.
            gcmd.CommandText = "select * from tblHinban " _
                            & " WHERE RoomID=" & CLngSafty(frmMain.flexOther.GetData(intRow, 13)) & " AND RoomIDSub=" & CLngSafty(frmMain.flexOther.GetData(intRow, 22)) & " AND KikiType=1 " _
                            & " order by RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader
            ' Without records the product, count, price and flag columns are cleared, and column
            ' 22 is reset to 0 unless it holds the 1 of a 居室(給気) marker row.
            If gdbRD.HasRows = False Then
                frmMain.flexOther.Item(intRow, 5) = ""
                frmMain.flexOther.Item(intRow, 4) = ""
                frmMain.flexOther.Item(intRow, 6) = 0
                frmMain.flexOther.Item(intRow, 14) = 0
                frmMain.flexOther.Item(intRow, 17) = 0
                If frmMain.flexOther.Item(intRow, 22) <> 1 Then
                    frmMain.flexOther.Item(intRow, 22) = 0
                End If
                intRow = intRow + 1
            Else
                On Error Resume Next
                Do While gdbRD.Read = True
                    ' Further records for the same RoomID and sub number get an inserted row
                    ' copying columns 0 to 3 and RoomID, with i0 in column 22 until RoomIDSub
                    ' overwrites it; they show deep sky blue in columns 4 to 12, and the first row
                    ' turns blue.
                    If i0 > 0 Then
                        frmMain.flexOther.Rows.Insert(intRow)
                        For intCol = 0 To 3
                            '前レコードのデータを複写
                            frmMain.flexOther.SetData(intRow, intCol, frmMain.flexOther.GetData(intRow - 1, intCol))
                        Next
                        frmMain.flexOther.SetData(intRow, 13, frmMain.flexOther.GetData(intRow - 1, 13))
                        frmMain.flexOther.SetData(intRow, 22, i0)
                        Dim asT As CellStyle = frmMain.flexOther.Styles.Add("DeepSkyBlue")
                        asT.ForeColor = Color.DeepSkyBlue
                        Dim cellRG As CellRange = frmMain.flexOther.GetCellRange(intRow, 4, intRow, 12)
                        cellRG.Style = asT

                        If i0 = 1 Then
                            Dim asT2 As CellStyle = frmMain.flexOther.Styles.Add("Blue")
                            asT2.ForeColor = Color.Blue
                            Dim cellRG2 As CellRange = frmMain.flexOther.GetCellRange(intRow - 1, 4, intRow - 1, 12)
                            cellRG2.Style = asT2
                        End If
                    End If
                    ' Unlike in flexSelect, a '#' code empties both the code and the name.
                    If CStr(gdbRD("Hinban").ToString) = "#" Then
                        frmMain.flexOther.Item(intRow, 5) = ""
                        frmMain.flexOther.Item(intRow, 4) = ""

                    Else
                        frmMain.flexOther.Item(intRow, 5) = gdbRD("Hinban").ToString
                        frmMain.flexOther.Item(intRow, 4) = gdbRD("HinName").ToString
                    End If

                    frmMain.flexOther.Item(intRow, 6) = gdbRD("Daisu")
                    frmMain.flexOther.Item(intRow, 14) = gdbRD("Tanka")
                    frmMain.flexOther.Item(intRow, 17) = gdbRD("KikiFlg")
                    frmMain.flexOther.Item(intRow, 22) = gdbRD("RoomIDSub")
                    frmMain.flexOther.Item(intRow, 21) = gdbRD("DuctSw2")
                    ' When AnsiLenB gives 7 for the DuctSw2 text, column 21 holds DuctSw2 times 10
                    ' instead of the raw value.
                    If AnsiLenB(gdbRD("DuctSw2").ToString) = 7 Then
                        frmMain.flexOther.Item(intRow, 21) = gdbRD("DuctSw2") * 10

                    End If

                    On Error GoTo 0

                    i0 = i0 + 1
                    intRow = intRow + 1
                Loop
                ' Merging is enabled for this room's rows and for column 1 only.
                frmMain.flexOther.AllowMerging = AllowMergingEnum.Free
                If i0 > 0 Then
                    For intCol = intRow - i0 To intRow - 1
                        frmMain.flexOther.Rows(intCol).AllowMerging = True
                    Next
                    For intCol = 1 To 1
                        frmMain.flexOther.Cols(intCol).AllowMerging = True
                    Next
                End If
            End If
            gdbRD.Close()
        Next junIndex
        '----share data

        For intRow = 1 To frmMain.flexOther.Rows.Count - 1
            ' Members for each flexOther row, keyed on RoomID and sub number in columns 13 and 22.
            gcmd.CommandText = "select * from tblBuzai " _
                            & " WHERE RoomID=" & CLngSafty(frmMain.flexOther.Item(intRow, 13)) _
                            & " AND RoomIDSub=" & CLngSafty(frmMain.flexOther.Item(intRow, 22)) _
                            & " AND KikiType=1 " _
                            & " order by RoomID,Syu"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
                frmMain.flexOther.Item(intRow, 8) = ""
                frmMain.flexOther.Item(intRow, 7) = ""
                frmMain.flexOther.Item(intRow, 9) = 0
                frmMain.flexOther.Item(intRow, 11) = ""
                frmMain.flexOther.Item(intRow, 10) = ""
                frmMain.flexOther.Item(intRow, 12) = 0
                frmMain.flexOther.Item(intRow, 15) = 0
                frmMain.flexOther.Item(intRow, 16) = 0
            Else
                ' ON err goto 0 では逆効果
                On Error Resume Next
                Do While gdbRD.Read = True
                    ' Rows with a blank or '#' product code get no member data; the record is only
                    ' printed to debug output, so their member cells keep what they had.
                    If Trim(frmMain.flexOther.Item(intRow, 5)) = "" Or frmMain.flexOther.Item(intRow, 5) = "#" Then
                        Debug.Print(gdbRD("HinbanB").ToString)
                    Else
                        ' Syu 1 fills columns 7 to 9 and 15, Syu 2 columns 10 to 12 and 16, and
                        ' Syu 11 only column 25.
                        If gdbRD("Syu").ToString = 1 Then
                            frmMain.flexOther.Item(intRow, 8) = gdbRD("HinbanB").ToString
                            frmMain.flexOther.Item(intRow, 7) = gdbRD("HinName").ToString
                            frmMain.flexOther.Item(intRow, 9) = gdbRD("Daisu")
                            frmMain.flexOther.Item(intRow, 15) = gdbRD("Tanka")

                        End If
                        If gdbRD("Syu").ToString = 2 Then

                            frmMain.flexOther.Item(intRow, 11) = gdbRD("HinbanB").ToString
                            frmMain.flexOther.Item(intRow, 10) = gdbRD("HinName").ToString
                            frmMain.flexOther.Item(intRow, 12) = gdbRD("Daisu")
                            frmMain.flexOther.Item(intRow, 16) = gdbRD("Tanka")

                        End If
                        If gdbRD("Syu").ToString = 11 Then
                            frmMain.flexOther.Item(intRow, 25) = gdbRD("HinbanB").ToString

                        End If

                    End If
                Loop
                On Error GoTo 0
            End If
            gdbRD.Close()
        Next intRow

        ' Unit prices are refreshed from GetTanka for each product and member code: column 22 into
        ' 35, 25 into 36, 28 into 37. A result of 0 or less keeps the stored price; a different
        ' positive price replaces it.
        For intRow = 3 To frmMain.flexSelect.Rows.Count - 1
            If Trim(frmMain.flexSelect.Item(intRow, 22)) <> "" Then

                lonPrice = GetTanka(Trim(frmMain.flexSelect.Item(intRow, 22)))
                If lonPrice > 0 And lonPrice <> CLngSafty(frmMain.flexSelect.Item(intRow, 35)) Then
                    frmMain.flexSelect.Item(intRow, 35) = lonPrice
                End If
            End If
            If Trim(frmMain.flexSelect.Item(intRow, 25)) <> "" Then

                lonPrice = GetTanka(Trim(frmMain.flexSelect.Item(intRow, 25)))
                If lonPrice > 0 And lonPrice <> CLngSafty(frmMain.flexSelect.Item(intRow, 36)) Then
                    frmMain.flexSelect.Item(intRow, 36) = lonPrice
                End If
            End If
            If Trim(frmMain.flexSelect.Item(intRow, 28)) <> "" Then

                lonPrice = GetTanka(Trim(frmMain.flexSelect.Item(intRow, 28)))
                If lonPrice > 0 And lonPrice <> CLngSafty(frmMain.flexSelect.Item(intRow, 37)) Then
                    frmMain.flexSelect.Item(intRow, 37) = lonPrice
                End If
            End If
        Next intRow

        ' Same refresh for flexOther: column 5 into 14, 8 into 15, 11 into 16.
        For intRow = 1 To frmMain.flexOther.Rows.Count - 1
            If Trim(frmMain.flexOther.Item(intRow, 5)) <> "" Then

                lonPrice = GetTanka(Trim(frmMain.flexOther.Item(intRow, 5)))
                If lonPrice > 0 And lonPrice <> CLngSafty(frmMain.flexOther.Item(intRow, 14)) Then
                    frmMain.flexOther.Item(intRow, 14) = lonPrice
                End If
            End If
            If Trim(frmMain.flexOther.Item(intRow, 8)) <> "" Then

                lonPrice = GetTanka(Trim(frmMain.flexOther.Item(intRow, 8)))
                If lonPrice > 0 And lonPrice <> CLngSafty(frmMain.flexOther.Item(intRow, 15)) Then
                    frmMain.flexOther.Item(intRow, 15) = lonPrice
                End If
            End If
            If Trim(frmMain.flexOther.Item(intRow, 11)) <> "" Then

                lonPrice = GetTanka(Trim(frmMain.flexOther.Item(intRow, 11)))
                If lonPrice > 0 And lonPrice <> CLngSafty(frmMain.flexOther.Item(intRow, 16)) Then
                    frmMain.flexOther.Item(intRow, 16) = lonPrice
                End If
            End If
        Next intRow
        ' CalcEffect runs while the empty last row is still in place.
        Call CalcEffect()
        '空行を削除
        If frmMain.flexSelect.Rows.Count > 3 Then
            ' Drops the empty last row kept since the start; with no rooms the grid ends at its
            ' three header rows.
            frmMain.flexSelect.Rows.Count = frmMain.flexSelect.Rows.Count - 1
        End If

        ' Selects the first data row across all columns; errors are ignored so a grid without data
        ' rows does not stop the load.
        On Error Resume Next
        frmMain.flexSelect.Row = 3
        frmMain.flexSelect.RowSel = 3
        frmMain.flexSelect.Col = 0
        frmMain.flexSelect.ColSel = frmMain.flexSelect.Cols.Count - 1
        On Error GoTo 0

        '空行を削除
        If frmMain.flexOther.Rows.Count > 2 Then
            frmMain.flexOther.Rows.Count = frmMain.flexOther.Rows.Count - 1
        End If


        On Error Resume Next
        frmMain.flexOther.Row = 1
        frmMain.flexOther.RowSel = 1
        frmMain.flexOther.Col = 0
        frmMain.flexOther.ColSel = frmMain.flexOther.Cols.Count - 1

        On Error GoTo 0
        ' With no flexOther rooms the empty row was not dropped above, since Rows.Count was only
        ' 2, so the grid is cut to its header here.
        If intResult = 0 Then frmMain.flexOther.Rows.Count = 1

    End Sub


    'NEED Q CALC
    Sub CalcEffect()
        ' Works on the filled flexSelect: aligns fan-row labels, reads DuctRASA, then for each
        ' area sums its rows into totals, fit marks and Area_Data. It must run after the fan and
        ' member passes, since it reads columns 14, 16 to 18, 20, 38 to 40 and 43.
        Dim strNeedQ As Decimal
        Dim NeedQ1 As Decimal
        Dim Capacity1 As Decimal
        Dim y12 As Decimal
        Dim intRow As Short
        Dim intCol As Short
        Dim y3 As String = ""

        ' lRenge and lChouki hold one 個別 room's need and the sum of its rows' column 17; lRenge0,
        ' lRengech0 and lSyouhi0 hold an area's sums of columns 16, 17 and 18.
        Dim lRenge As Decimal
        Dim lChouki As Decimal
        Dim lSyouhi As Decimal

        Dim lRenge0 As Decimal
        Dim lRengech0 As Decimal
        Dim lSyouhi0 As Decimal

        Dim sng2 As Single
        ' A room's own row (column 39 = 0) sets the reference label, and a following row whose
        ' column 20 differs is set to 個別; e.g. 共用室 under 共用室 stays, 共用室 under 個別 becomes 個別.
        For intRow = 3 To frmMain.flexSelect.Rows.Count - 1
            If CIntSafty(frmMain.flexSelect.Item(intRow, 39)) = 0 Then
                y3 = frmMain.flexSelect.Item(intRow, 20)
            Else
                If y3 <> frmMain.flexSelect.Item(intRow, 20) Then
                    frmMain.flexSelect.Item(intRow, 20) = "個別"
                End If
            End If

        Next intRow

        ' DuctRASA picks which capacity feeds column 17 (0 uses column 18, any other value column
        ' 16); a null value or no rows leave 1, and with several records the last wins.
        Dim sgUseRoom As Short = 1
        gcmd.CommandText = "select * from tblBukken"
        gdbRD = gcmd.ExecuteReader

        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read = True
                If IsDBNull(gdbRD("DuctRASA")) = True Then
                    sgUseRoom = 1
                Else
                    sgUseRoom = gdbRD("DuctRASA")
                End If

            Loop
        End If
        gdbRD.Close()
        'REP 2009/06/23

        intCol = 0
        ' Areas run 1 to gintMaxAreaNo while Area_Data is indexed from 0, so area n goes to
        ' Area_Data(n - 1).
        For intCol = 1 To gintMaxAreaNo
            NeedQ1 = 0
            Capacity1 = 0
            lChouki = 0
            lRenge = 0
            lSyouhi = 0
            strNeedQ = 0
            lRenge0 = 0
            lRengech0 = 0
            lSyouhi0 = 0

            For intRow = 3 To frmMain.flexSelect.Rows.Count - 1

                ' A row belongs to the area in column 43, and a row whose area reads as 0 is
                ' counted in area 1; And binds tighter than Or here.
                If intCol = CIntSafty(frmMain.flexSelect.Item(intRow, 43)) Or intCol = 1 And CIntSafty(frmMain.flexSelect.Item(intRow, 43)) = 0 Then

                    NeedQ1 = NeedQ1 + CDecSafty(frmMain.flexSelect.Item(intRow, 7)) '*循環
                    'COLOR
                    If frmMain.flexSelect.GetData(intRow, 0) = "個別" Then

                        If frmMain.flexSelect.Item(intRow, 3) = "機器設定なし" Then
                            Dim asT As CellStyle = frmMain.flexSelect.Styles.Add("Black")
                            asT.ForeColor = Color.Black
                            Dim cellRG As CellRange = frmMain.flexSelect.GetCellRange(intRow, 19, intRow, 19)
                            cellRG.Style = asT
                            frmMain.flexSelect.Item(intRow, 19) = " － "
                        Else
                            ' The room's need and its rows' column 17 are summed over the
                            ' following rows while column 39 is nonzero; inserted rows carry need
                            ' 0, so lRenge stays the room's own need. E.g. need 25.00 with fans of
                            ' 15.00 and 12.00 gives 25.00 ≤ 27.00, marked 適合.
                            lRenge = CDecSafty(frmMain.flexSelect.Item(intRow, 14))
                            lChouki = CDecSafty(frmMain.flexSelect.Item(intRow, 17))
                            Dim x As Short
                            For x = intRow + 1 To frmMain.flexSelect.Rows.Count - 1

                                If CIntSafty(frmMain.flexSelect.Item(x, 39)) = 0 Then Exit For
                                lRenge = lRenge + CDecSafty(frmMain.flexSelect.Item(x, 14))
                                lChouki = lChouki + CDecSafty(frmMain.flexSelect.Item(x, 17))
                            Next
                            ' Only the room's own row gets 適合 or 不適合; its fan rows, which carry
                            ' the copied 個別 label, get ' － '.
                            If CIntSafty(frmMain.flexSelect.Item(intRow, 39)) = 0 Then
                                If lRenge <= lChouki Then
                                    Dim asT As CellStyle = frmMain.flexSelect.Styles.Add("Blue")
                                    asT.ForeColor = Color.Blue
                                    Dim cellRG As CellRange = frmMain.flexSelect.GetCellRange(intRow, 19, intRow, 19)
                                    cellRG.Style = asT
                                    frmMain.flexSelect.Item(intRow, 19) = " 適合 "
                                Else
                                    Dim asT As CellStyle = frmMain.flexSelect.Styles.Add("Red")
                                    asT.ForeColor = Color.Red
                                    Dim cellRG As CellRange = frmMain.flexSelect.GetCellRange(intRow, 19, intRow, 19)
                                    cellRG.Style = asT
                                    frmMain.flexSelect.Item(intRow, 19) = "不適合"
                                End If
                            Else
                                frmMain.flexSelect.Item(intRow, 19) = " － "
                            End If
                        End If

                    Else
                        ' Pooled rows: volume is area times height through fRound_Cap mode 0,
                        ' written to column 9 over the RoomCapacity read at load; need is column 9
                        ' times the column 42 rate through mode 1 into column 14. E.g. 20 × 2.5 =
                        ' 50, then 50 × 0.5 = 25, each ahead of fRound_Cap.
                        Dim asT As CellStyle = frmMain.flexSelect.Styles.Add("Black")
                        asT.ForeColor = Color.Black
                        Dim cellRG As CellRange = frmMain.flexSelect.GetCellRange(intRow, 19, intRow, 19)
                        cellRG.Style = asT
                        frmMain.flexSelect.Item(intRow, 19) = " － "
                        Capacity1 = Capacity1 + CDecSafty(frmMain.flexSelect.Item(intRow, 7))
                        y12 = CDecSafty(frmMain.flexSelect.Item(intRow, 7)) * CDecSafty(frmMain.flexSelect.Item(intRow, 8))

                        y12 = fRound_Cap(0, y12)
                        frmMain.flexSelect.SetData(intRow, 9, y12)

                        lSyouhi = lSyouhi + y12

                        'NEED
                        y12 = CDecSafty(frmMain.flexSelect.Item(intRow, 9)) * CDecSafty(frmMain.flexSelect.Item(intRow, 42))
                        y12 = fRound_Cap(1, y12)
                        frmMain.flexSelect.SetData(intRow, 14, y12)
                        strNeedQ = strNeedQ + y12

                        ' With both columns 16 and 18 nonzero, column 17 is recalculated only for
                        ' KikiFlg 13 with a nonzero column 40: the GetEffect factor for the column
                        ' 22 code times column 18 (DuctRASA 0) or column 16, formatted to two
                        ' places; otherwise it keeps its loaded value.
                        If CSngSafty(frmMain.flexSelect.Item(intRow, 16)) <> 0 And CSngSafty(frmMain.flexSelect.Item(intRow, 18)) <> 0 Then
                            Debug.Print(frmMain.flexSelect.Item(intRow, 38))
                            Debug.Print(frmMain.flexSelect.Item(intRow, 40))

                            If CIntSafty(frmMain.flexSelect.Item(intRow, 38)) = 13 Then
                                Dim h As String
                                h = Trim(frmMain.flexSelect.GetData(intRow, 22))
                                Dim intKikiFlg As Short = 0
                                Dim sngRangeCapa As Single = 0
                                Dim sngxRangeCapa As Single = 0

                                sngRangeCapa = GetEffect(CStr(h), intKikiFlg)

                                If CIntSafty(frmMain.flexSelect.Item(intRow, 40)) <> 0 Then
                                    If sgUseRoom = 0 Then
                                        sng2 = CSngSafty(frmMain.flexSelect.Item(intRow, 18))
                                        sngxRangeCapa = CSng(Format((sng2 * sngRangeCapa), "0.00"))
                                        frmMain.flexSelect.Item(intRow, 17) = sngxRangeCapa
                                    Else
                                        Dim sng1 As Single
                                        sng1 = CSngSafty(frmMain.flexSelect.Item(intRow, 16))
                                        sngxRangeCapa = CSng(Format((sng1 * sngRangeCapa), "0.00"))
                                        frmMain.flexSelect.Item(intRow, 17) = sngxRangeCapa
                                    End If
                                End If
                            End If

                        Else
                            ' With column 16 or 18 at 0, column 17 copies column 18 or 16 by the
                            ' same DuctRASA rule.
                            If sgUseRoom = 0 Then
                                frmMain.flexSelect.Item(intRow, 17) = frmMain.flexSelect.Item(intRow, 18)
                            Else
                                frmMain.flexSelect.Item(intRow, 17) = frmMain.flexSelect.Item(intRow, 16)
                            End If
                        End If
                        ' Area sums are taken through CDecMar2 on each row, after column 17 has
                        ' been settled above.
                        lRenge0 = lRenge0 + CDecMar2(CDecSafty(frmMain.flexSelect.Item(intRow, 16)))
                        lRengech0 = lRengech0 + CDecMar2(CDecSafty(frmMain.flexSelect.Item(intRow, 17)))
                        lSyouhi0 = lSyouhi0 + CDecMar2(CDecSafty(frmMain.flexSelect.Item(intRow, 18)))


                    End If
                End If

            Next intRow
            ' Only area 1 writes the summary rows: total area of all matched rows to row 1, pooled
            ' area to row 2, and the three capacity sums as user data on row 2 rather than as cell
            ' text.
            If intCol = 1 Then

                frmMain.flexSelect.Item(1, 7) = NeedQ1
                frmMain.flexSelect.Item(2, 7) = Capacity1
                frmMain.flexSelect.Item(2, 8) = " "
                frmMain.flexSelect.SetUserData(2, 16, Format(lRenge0, "0.00")) '2019/04/12
                frmMain.flexSelect.SetUserData(2, 17, Format(lRengech0, "0.00"))
                frmMain.flexSelect.SetUserData(2, 18, Format(lSyouhi0, "0.00"))

            End If

            ' Need and capacity come from cells (10, 10) and (8, 10) of the area's
            ' flexAreaCalcArea grid as they stand; the capacity sums come from here, and the
            ' result and count fields are reset to 0.
            Area_Data(intCol - 1).NeedQ = frmMain.flexAreaCalcArea(intCol).Item(10, 10)
            Area_Data(intCol - 1).EffectQ = lRengech0
            Area_Data(intCol - 1).Kekka_Kanki = 0
            Area_Data(intCol - 1).KankiCnt0 = 0
            Area_Data(intCol - 1).KankiCnt = 0
            Area_Data(intCol - 1).Kekka_Kaisu = 0
            Area_Data(intCol - 1).EffectQ0 = lRenge0
            Area_Data(intCol - 1).EffectQ1 = lSyouhi0
            Area_Data(intCol - 1).Kekka_InOut = 0
            Area_Data(intCol - 1).Capacity = frmMain.flexAreaCalcArea(intCol).Item(8, 10)

        Next intCol

    End Sub


    ''' <summary>
    ''' Sets one row's rate used (column 42) and need (column 14) from its rate in column 11, height
    ''' in column 8 and area in column 7. tblBukken is queried on every call through gcmd and gdbRD,
    ''' so callers close gdbRD first, as ReadRoomDataSen does.
    ''' </summary>
    Sub CalcNeedQforflexSelect(ByVal intRow As Short)

        Dim y12 As Decimal
        Dim y13 As Decimal
        Dim y14 As Decimal
        Dim y5 As Decimal
        Dim y8 As Decimal
        Dim y10 As Decimal
        Dim bukken5 As Short = 0                  '噌ｿﾝ2008/01/19

        '--- 物件情報を読む
        gcmd.CommandText = "select * from tblBukken "

        gdbRD = gcmd.ExecuteReader
        ' An empty VentChk gives 0; with several records the last one wins.
        Do While gdbRD.Read = True
            If gdbRD("VentChk").ToString = "" Then
                bukken5 = 0
            Else
                bukken5 = CIntSafty(gdbRD("VentChk"))
            End If
        Loop
        gdbRD.Close()

        ' The column 11 rate converts to Decimal implicitly under Option Strict Off.
        y12 = frmMain.flexSelect.Item(intRow, 11)
        If bukken5 = 1 Then                  '換気計算　	噌ｿﾝ2008/01/19
            y13 = frmMain.flexSelect.Item(intRow, 8)
            ' Only rates 0.3, 0.5 and 0.7 have height bands, and the rate drops as height passes
            ' each bound; e.g. 0.5 at height 3.0 is not below 2.9 but is below 3.9, giving 0.4.
            ' Any other rate matches no case and leaves the rate used at its initial 0, so the
            ' need becomes 0.
            Select Case y12
                Case 0.3
                    If y13 < 3.5 Then
                        y14 = 0.3
                    Else
                        If y13 < 6.9 Then
                            y14 = 0.2
                        Else
                            If y13 < 13.8 Then
                                y14 = 0.1
                            Else
                                y14 = 0.05
                            End If
                        End If
                    End If
                Case 0.5
                    If y13 < 2.9 Then
                        y14 = 0.5
                    Else
                        If y13 < 3.9 Then
                            y14 = 0.4
                        Else
                            If y13 < 5.8 Then
                                y14 = 0.3
                            Else
                                If y13 < 11.5 Then
                                    y14 = 0.2
                                Else
                                    y14 = 0.1
                                End If
                            End If
                        End If
                    End If
                Case 0.7
                    If y13 < 2.7 Then
                        y14 = 0.7
                    Else
                        If y13 < 3.3 Then
                            y14 = 0.6
                        Else
                            If y13 < 4.1 Then
                                y14 = 0.5
                            Else
                                If y13 < 5.4 Then
                                    y14 = 0.4
                                Else
                                    If y13 < 8.1 Then
                                        y14 = 0.3
                                    Else
                                        If y13 < 16.1 Then
                                            y14 = 0.2
                                        Else
                                            y14 = 0.1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
            End Select
        Else          '                噌ｿﾝ2008/01/19
            ' Without VentChk = 1 the rate is used as entered.
            y14 = y12
        End If
        frmMain.flexSelect.Item(intRow, 42) = y14
        y10 = CDecSafty(frmMain.flexSelect.Item(intRow, 7))
        y5 = CDecSafty(frmMain.flexSelect.Item(intRow, 8))
        ' Volume is recomputed from area times height through fRound_Cap mode 0 but used only
        ' here, not written to column 9; need is volume times rate through mode 1. E.g. area 20,
        ' height 2.5 and rate 0.5 give 50 and then 25, each ahead of fRound_Cap.
        y8 = fRound_Cap(0, y10 * y5)
        y13 = y14
        y12 = fRound_Cap(1, y8 * y13)
        frmMain.flexSelect.Item(intRow, 14) = y12


    End Sub


End Module
