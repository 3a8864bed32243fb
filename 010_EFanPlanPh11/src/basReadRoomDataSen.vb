''' <summary>
''' Loads the project's rooms from tblRoom, and their equipment and parts from tblHinban and
''' tblBuzai, into two grids on frmMain: flexSelect for rooms whose KikiType_0 is 1, and flexOther
''' for rooms with KikiType_1 set or type-6 rooms with KikiType_0 set. ReadRoomDataSen first writes
''' one row per room and calls CalcNeedQforflexSelect on each row to store a ventilation rate and a
''' required airflow. It then expands each room into one row per equipment record, attaches part
''' data, refreshes unit prices through GetTanka and finishes with CalcEffect. Every query except
''' the nested sub-equipment lookup runs on the global gcmd and gdbRD, so each reader is closed
''' before the next ExecuteReader, and both grids keep a blank trailing row during loading that
''' marks the end of each walk and is removed at the end.
''' </summary>
Module basReadRoomDataSen
    ''' <summary>
    ''' Members written with a leading dot are frmMain's grids, while the plain name flexSelect is
    ''' this argument. Rows are added through one name and then read and expanded through the other,
    ''' so the caller has to pass frmMain.flexSelect for the row indices to line up.
    ''' </summary>
    Public Sub ReadRoomDataSen(ByRef flexSelect As C1.Win.C1FlexGrid.C1FlexGrid)

        Dim intNo As Int16
        Dim intNo_Other As Int16
        Dim intNo_SelectFrom As Int16
        Dim intNo_SelectTo As Int16
        Dim intChk_SelectCount As Int16


        Dim L_i As Int16
        Dim L_j As Int16
        Dim L_k As Int16
        Dim L_l As Int16
        Dim L_r As Int16

        Dim L_CalcSyu As Int16

        Dim L_Max As Int16
        Dim L_ExistHead As Int16


        Dim D_NeedQ_0 As Decimal
        Dim D_NeedQ_1 As Decimal
        Dim D_NeedQ_2 As Decimal

        Dim D_NeedQ As Decimal
        Dim D_LoadQ As Decimal
        Dim L_LoadP As Int32

        Dim aryLimit(9) As Int16
        Dim strJudge As String
        Dim strCalcQ As String
        Dim strJudgeBK As String
        Dim strHaisyutu As String
        Dim intChk_Video As Int16

        With frmMain

            ' Resets flexSelect to its three header rows plus one blank row at index 3. That blank
            ' row stays last because every room below is inserted at Rows.Count - 1, ahead of it,
            ' so each new room lands at Rows.Count - 2.
            .flexSelect.Rows.Count = 4
            .flexSelect.AddItem("", 3)
            .flexSelect.RemoveItem(4)

            ' Same reset for flexOther: one header row and a blank row at index 1 that is kept at
            ' the end.
            .flexOther.Rows.Count = 2
            .flexOther.AddItem("", 1)
            .flexOther.RemoveItem(2)

            gcmd.CommandText = "select * from tblRoom  WHERE KikiType_0=1 order by SeqNumber"
            gdbRD = gcmd.ExecuteReader

            Do Until gdbRD.Read = False

                ' The tab-separated text fills columns 0 to 13 in order, with column 0 left empty,
                ' RoomArea in 7, RoomHeight in 8, RoomCapacity in 9 with two decimals, RoomID in
                ' 10, the ventilation count in 11 and MatArea in 13.
                .flexSelect.AddItem(vbTab & gdbRD("FloorNew").ToString & vbTab & gdbRD("RoomName").ToString & vbTab & gdbRD("RoomType").ToString & vbTab & gdbRD("CalcType").ToString & vbTab & gdbRD("RoomAreaInputM2").ToString & vbTab & gdbRD("RoomAreaInputJou").ToString & vbTab & gdbRD("RoomArea").ToString & vbTab & gdbRD("RoomHeight").ToString & vbTab & Format(gdbRD("RoomCapacity"), "0.00") & vbTab & gdbRD("RoomID").ToString & vbTab & gdbRD("Ventilation").ToString & vbTab & gdbRD("ColorCode").ToString & vbTab & gdbRD("MatArea").ToString, .flexSelect.Rows.Count - 1)
                .flexSelect(.flexSelect.Rows.Count - 2, 34) = gdbRD("ZumenID").ToString

                Dim buf As String = ""

                ' Turns ApplyKbn into the label in column 0. Code 0 is blank unless the room type
                ' says no equipment, 5 and 51 share a label, and codes not listed leave the label
                ' blank.
                Select Case gdbRD("ApplyKbn")
                    Case 0
                        buf = ""
                        If gdbRD("RoomType") = "機器設定なし" Then
                            buf = "対象外"
                        End If
                    Case 1
                        buf = "対象外"
                    Case 2
                        buf = "個別"
                    Case 3
                        buf = "全体"
                    Case 5, 51
                        buf = "共用1"
                    Case 52
                        buf = "共用2"
                    Case 53
                        buf = "共用3"
                    Case 54
                        buf = "共用4"
                    Case 55
                        buf = "共用5"
                    Case 56
                        buf = "共用6"
                End Select

                .flexSelect(.flexSelect.Rows.Count - 2, 0) = buf

                ' Column 43 keeps the room type id, except that a type-6 room which also has
                ' KikiType_1 set is stored as type 1.
                .flexSelect(.flexSelect.Rows.Count - 2, 43) = gdbRD("RoomTypeID")
                '2014/04/04
                If gdbRD("RoomTypeID") = 6 And gdbRD("KikiType_1") = 1 Then
                    .flexSelect(.flexSelect.Rows.Count - 2, 43) = 1
                End If
                .flexSelect(.flexSelect.Rows.Count - 2, 44) = gdbRD("ApplyKbn")
                ' An ApplyKbn of 0 is stored as 51 in column 44, the group that code 5 also
                ' displays as.
                If CIntSafty(gdbRD("ApplyKbn").ToString) = 0 Then .flexSelect(.flexSelect.Rows.Count - 2, 44) = 51

                .flexSelect(.flexSelect.Rows.Count - 2, 45) = gdbRD("FloorID")
                ' Column 46 holds the area number. ApplyKbn 2 forces 0, and any other room with a
                ' zero AreaNo gets 1, so ApplyKbn 3 with AreaNo 0 stores 1.
                intNo = CIntSafty(gdbRD("AreaNo").ToString)

                If CIntSafty(gdbRD("ApplyKbn")) = 2 Then
                    intNo = 0
                Else
                    If intNo = 0 Then intNo = 1
                End If

                .flexSelect(.flexSelect.Rows.Count - 2, 46) = intNo

                ' Replaces the name written by AddItem with a trimmed copy stripped of carriage
                ' returns and line feeds, so the cell shows a single line.
                Dim Temp As String = Trim(gdbRD("RoomName").ToString)
                Temp = Temp.Replace(Chr(13), "").Replace(Chr(10), "")


                .flexSelect(.flexSelect.Rows.Count - 2, 2) = Temp

            Loop

            gdbRD.Close()

            Dim i As Int16

            ' Rows with a ventilation count of zero get the default L_W.Vent in column 11 before
            ' the rates are worked out, because CalcNeedQforflexSelect reads column 11 directly.
            For i = 3 To .flexSelect.Rows.Count - 1
                If CDecSafty(.flexSelect(i, SelectTextMatrixIndex.gcintSelectIdx_VentCnt)) = 0 Then
                    .flexSelect(i, 11) = L_W.Vent
                End If
            Next i

            ' Must run before the expansion below, which multiplies by the rate this call leaves
            ' in column 42 of each room row.
            For i = 3 To .flexSelect.Rows.Count - 1
                Call CalcNeedQforflexSelect(i)
            Next i

            ' L_i is the grid row being filled and moves past any rows inserted for extra
            ' equipment, while intNo_SelectTo only counts passes. The bound of the original row
            ' count plus 50 leaves room for inserted rows.
            L_i = 3
            intNo_SelectFrom = .flexSelect.Rows.Count - 1
            For intNo_SelectTo = 3 To intNo_SelectFrom + 50

                ' The walk ends at the first counted row whose floor column is blank, which the
                ' trailing blank row provides.
                If Trim(.flexSelect(intNo_SelectTo, 1)) = "" Then Exit For
                ' With errors suppressed, reading a row past the end of the grid sets Err instead
                ' of stopping, and the check below then ends the walk.
                On Error Resume Next

                D_NeedQ = CDecSafty(.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_RoomCapacity))
                D_LoadQ = D_NeedQ * CDecSafty(flexSelect.GetData(L_i, 42))

                If Err.Number <> 0 Then
                    On Error GoTo 0
                    Exit For
                Else
                    ' Fetches the equipment records for the RoomID in column 10 with KikiType 0,
                    ' ordered by RoomIDSub, so the first record fills the room's own row.
                    gcmd.CommandText = "select * from tblHinban  WHERE RoomID=" & CLngSafty(flexSelect.GetData(L_i, 10)) & " AND KikiType=0 order by RoomID,RoomIDSub"
                    L_j = 0
                    gdbRD = gcmd.ExecuteReader

                    ' A room with no equipment keeps its single row. The load from the rate goes
                    ' to column 14, and every equipment column is cleared to zero or blank.
                    If gdbRD.HasRows = False Then
                        flexSelect.SetData(L_i, 14, Format(D_LoadQ, "0.00"))
                        flexSelect.SetData(L_i, 15, 0)
                        flexSelect.SetData(L_i, 16, 0)
                        flexSelect.SetData(L_i, 18, 0)
                        flexSelect.SetData(L_i, 22, "")
                        flexSelect.SetData(L_i, 21, "")
                        flexSelect.SetData(L_i, 23, 0)
                        flexSelect.SetData(L_i, 30, 0)
                        flexSelect.SetData(L_i, 31, 0)
                        flexSelect.SetData(L_i, 32, 0)
                        flexSelect.SetData(L_i, 33, 0)
                        flexSelect.SetData(L_i, 35, 0)
                        flexSelect.SetData(L_i, 38, 0)
                        flexSelect.SetData(L_i, 20, "")
                        flexSelect.SetData(L_i, 39, 0)
                        flexSelect.SetData(L_i, 40, 0)
                        flexSelect.SetData(L_i, 41, "")
                        flexSelect.SetData(L_i, 47, 0)
                        flexSelect.SetData(L_i, 48, "")

                        L_i = L_i + 1
                    Else
                        Do Until gdbRD.Read = False
                            Dim CellStyleDef As C1.Win.C1FlexGrid.CellStyle

                            ' Each record after the first gets a new row inserted at L_i. It
                            ' copies the room's columns 0 to 15 and 43 to 46 from the row above,
                            ' stores its position L_j in column 39, and zeroes columns 5 to 9, 11
                            ' and 14 (area, height, capacity, ventilation and load) so room totals
                            ' are counted once.
                            If L_j > 0 Then
                                flexSelect.Rows.Insert(L_i)
                                For L_r = 0 To 15
                                    flexSelect.SetData(L_i, L_r, flexSelect.GetData(L_i - 1, L_r))
                                Next

                                flexSelect(L_i, 0) = flexSelect(L_i - 1, 0)
                                flexSelect(L_i, 43) = flexSelect(L_i - 1, 43)
                                flexSelect(L_i, 44) = flexSelect(L_i - 1, 44)
                                flexSelect(L_i, 45) = flexSelect(L_i - 1, 45)
                                flexSelect(L_i, 46) = flexSelect(L_i - 1, 46)

                                flexSelect.SetData(L_i, 39, L_j)
                                flexSelect.SetData(L_i, 5, 0)
                                flexSelect.SetData(L_i, 6, 0)
                                flexSelect.SetData(L_i, 7, 0)
                                flexSelect.SetData(L_i, 8, 0)
                                flexSelect.SetData(L_i, 9, 0)
                                flexSelect.SetData(L_i, 11, 0)
                                flexSelect.SetData(L_i, 14, 0)

                                CellStyleDef = flexSelect.Styles.Add("Cyan")
                                CellStyleDef.ForeColor = Color.Cyan

                                ' Inserted rows show columns 4 to 15 in cyan, and on the second
                                ' record the room's first row turns blue, so a multi-row room
                                ' reads as a group. A room with one record keeps the default
                                ' colour.
                                flexSelect.GetCellRange(L_i, 4, L_i, 15).Style = CellStyleDef

                                If L_j = 1 Then
                                    CellStyleDef = flexSelect.Styles.Add("Blue")
                                    CellStyleDef.ForeColor = Color.Blue
                                    flexSelect.GetCellRange(L_i - 1, 4, L_i - 1, 15).Style = CellStyleDef
                                End If

                            End If

                            ' Recomputes the load as column 9 times the rate in column 42, rounded
                            ' with fRound_Cap mode 1. It is written only on a row whose column 39
                            ' is 0; inserted rows keep the zero set above, and both NeedQ branches
                            ' write the same value.
                            D_NeedQ = CDecSafty(flexSelect.GetData(L_i, 9))
                            D_LoadQ = D_NeedQ * CDecSafty(flexSelect.GetData(L_i, 42))
                            D_LoadQ = fRound_Cap(1, D_LoadQ)

                            If CIntSafty(flexSelect.GetData(L_i, 39)) = 0 Then
                                If gdbRD("NeedQ") = 0 Then
                                    flexSelect.SetData(L_i, 14, Format(D_LoadQ, "0.00"))
                                Else
                                    flexSelect.SetData(L_i, 14, Format(D_LoadQ, "0.00"))
                                End If
                            End If

                            D_NeedQ_0 = gdbRD("EffectQ0")
                            D_NeedQ_2 = gdbRD("EffectQ")
                            D_NeedQ_1 = gdbRD("EffectQ1")
                            ' Errors are suppressed until the On Error GoTo 0 below, so a missing
                            ' or unconvertible field leaves that cell unchanged and the rest of
                            ' the record is still copied.
                            On Error Resume Next
                            flexSelect.SetData(L_i, 15, gdbRD("NeedP"))
                            ' Columns 16, 17 and 18 take EffectQ0, EffectQ and EffectQ1. The
                            ' listed KikiFlg codes copy all three as they are; for other codes, a
                            ' nonzero EffectQ1 with KikiFlg other than 13 forces column 17 to
                            ' 0.00.
                            Select Case gdbRD("KikiFlg")

                                Case 1, 2, 21, 22, 23, 24, 25, 26, 12, 120

                                    flexSelect.SetData(L_i, 16, Format(D_NeedQ_0, "0.00"))
                                    flexSelect.SetData(L_i, 17, Format(D_NeedQ_2, "0.00"))
                                    flexSelect.SetData(L_i, 18, Format(D_NeedQ_1, "0.00"))
                                Case Else

                                    ' With DuctSw2 at 1, a KikiFlg 4 unit gets a gold background
                                    ' on column 18 when EffectQ1 is nonzero, or on column 16
                                    ' otherwise. For example, EffectQ1 50 with KikiFlg 4 colours
                                    ' column 18 and writes 0.00 to column 17.
                                    If CLngSafty(gdbRD("DuctSw2")) = 1 Then
                                        If CIntSafty(gdbRD("KikiFlg").ToString) = 4 Then
                                            CellStyleDef = flexSelect.Styles.Add("Gold")
                                            CellStyleDef.BackColor = Color.Gold

                                            If CDbl(gdbRD("EffectQ1").ToString) <> 0 And CDbl(gdbRD("KikiFlg").ToString) <> 13 Then
                                                flexSelect.GetCellRange(L_i, 18, L_i, 18).Style = CellStyleDef

                                            Else
                                                flexSelect.GetCellRange(L_i, 16, L_i, 16).Style = CellStyleDef

                                            End If
                                        End If
                                        flexSelect.SetData(L_i, 16, Format(gdbRD("EffectQ0"), "0.00"))

                                        If CDbl(gdbRD("EffectQ1").ToString) <> 0 And CDbl(gdbRD("KikiFlg").ToString) <> 13 Then
                                            flexSelect.SetData(L_i, 17, Format(0, "0.00"))

                                        Else
                                            flexSelect.SetData(L_i, 17, Format(gdbRD("EffectQ"), "0.00"))
                                        End If
                                        flexSelect.SetData(L_i, 18, Format(gdbRD("EffectQ1"), "0.00"))
                                    Else
                                        flexSelect.SetData(L_i, 16, Format(D_NeedQ_0, "0.00"))

                                        If D_NeedQ_1 <> 0 And CDbl(gdbRD("KikiFlg").ToString) <> 13 Then
                                            flexSelect.SetData(L_i, 17, Format(0, "0.00"))
                                        Else
                                            flexSelect.SetData(L_i, 17, Format(D_NeedQ_2, "0.00"))
                                        End If

                                        flexSelect.SetData(L_i, 18, Format(D_NeedQ_1, "0.00"))
                                    End If


                            End Select


                            ' A part number of "#" is shown as an empty part number and name.
                            If gdbRD("Hinban").ToString = "#" Then
                                flexSelect.SetData(L_i, 22, "")
                                flexSelect.SetData(L_i, 21, "")
                            Else
                                flexSelect.SetData(L_i, 22, gdbRD("Hinban").ToString)
                                flexSelect.SetData(L_i, 21, gdbRD("HinName").ToString)
                            End If

                            flexSelect.SetData(L_i, 23, gdbRD("Daisu"))

                            flexSelect.SetData(L_i, 30, gdbRD("CalcQ"))
                            flexSelect.SetData(L_i, 31, gdbRD("CalcP"))
                            flexSelect.SetData(L_i, 32, gdbRD("Power"))

                            Dim curRunCost As Int64
                            curRunCost = 0
                            ' Power in watts is converted to kilowatts, multiplied by 720 and then
                            ' by gIni.sngRunCost. For example, 20 W at a rate of 27 gives 27 ×
                            ' 0.02 × 720 = 388.8, which the Int64 stores as 389.
                            curRunCost = gIni.sngRunCost * ((CSngSafty(gdbRD("Power").ToString) / 1000) * 720)
                            flexSelect.SetData(L_i, 33, curRunCost)

                            flexSelect.SetData(L_i, 35, gdbRD("Tanka"))
                            flexSelect.SetData(L_i, 38, gdbRD("KikiFlg"))

                            ' CalcSyu 1 and 2 pick the label in column 20 directly, 0 derives it
                            ' from KikiFlg, and any other value leaves it blank.
                            L_CalcSyu = CIntSafty(gdbRD("CalcSyu"))

                            If L_CalcSyu = 0 Then
                                Select Case gdbRD("KikiFlg")
                                    Case 1, 2, 21, 22, 23, 24, 25, 26
                                        flexSelect.SetData(L_i, 20, "個別")
                                    Case Else
                                        flexSelect.SetData(L_i, 20, "共用室")
                                End Select
                            Else
                                If L_CalcSyu = 1 Then
                                    flexSelect.SetData(L_i, 20, "個別")
                                Else
                                    If L_CalcSyu = 2 Then
                                        flexSelect.SetData(L_i, 20, "共用室")
                                    Else
                                        flexSelect.SetData(L_i, 20, "")
                                    End If
                                End If

                            End If

                            ' Column 39 takes the record's RoomIDSub. A positive sub id also
                            ' replaces the drawing id in column 34 and the room type in column 3
                            ' with the values stored on the equipment record.
                            flexSelect.SetData(L_i, 39, gdbRD("RoomIDSub"))

                            If CIntSafty(gdbRD("RoomIDSub")) > 0 Then
                                flexSelect.SetData(L_i, 34, gdbRD("ZumenID"))
                                flexSelect.SetData(L_i, 3, gdbRD("RoomType").ToString)

                            End If

                            ' Column 40 is 0 for the listed KikiFlg codes and the record's DuctSw2
                            ' for every other code, whatever the EffectQ values are.
                            Select Case gdbRD("KikiFlg")
                                Case 1, 2, 21, 22, 25, 26
                                    flexSelect.SetData(L_i, 40, 0)
                                Case Else
                                    If gdbRD("EffectQ0") = 0 And gdbRD("EffectQ1") = 0 Then
                                        flexSelect.SetData(L_i, 40, 0)
                                        flexSelect.SetData(L_i, 40, gdbRD("DuctSw2"))
                                    Else
                                        flexSelect.SetData(L_i, 40, gdbRD("DuctSw2"))
                                    End If
                            End Select

                            flexSelect.SetData(L_i, 41, gdbRD("BikouNote").ToString)

                            flexSelect.SetData(L_i, 47, gdbRD("SelectNotch").ToString)
                            flexSelect.SetData(L_i, 48, gdbRD("NotchType").ToString)

                            On Error GoTo 0

                            ' L_j counts this room's rows, and L_i moves on; after the last record
                            ' it points at the next room's row.
                            L_j = L_j + 1
                            L_i = L_i + 1
                        Loop
                        flexSelect.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free

                        ' Rows L_i - L_j to L_i - 1, which hold this room, and columns 0 to 2 are
                        ' made mergeable so the repeated room cells collapse into one.
                        If L_j > 0 Then

                            For L_r = L_i - L_j To L_i - 1
                                flexSelect.Rows(L_r).AllowMerging = True
                            Next

                            For L_r = 0 To 2
                                flexSelect.Cols(L_r).AllowMerging = True
                            Next

                        End If
                    End If
                End If

                gdbRD.Close()

            Next


            ' After the walk, merging is restricted to columns, with columns 0 and 1 left
            ' mergeable.
            flexSelect.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictCols
            flexSelect.Cols(1).AllowMerging = True
            flexSelect.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictCols
            flexSelect.Cols(0).AllowMerging = True

            ' Second pass over every flexSelect row, inserted ones included, to attach part
            ' records. A row with a sub id in column 39 looks up only that sub, while a row with a
            ' blank column 39 takes every part record of the room.
            For L_i = 3 To flexSelect.Rows.Count - 1

                If Trim(flexSelect.GetData(L_i, 39)) <> "" Then
                    gcmd.CommandText = "select * from tblBuzai  WHERE RoomID=" & CLngSafty(flexSelect.GetData(L_i, 10)) & " AND RoomIDSub=" & CLngSafty(flexSelect.GetData(L_i, 39)) & " AND KikiType=0 order by RoomID,RoomIDSub,Syu"

                Else
                    gcmd.CommandText = "select * from tblBuzai  WHERE RoomID=" & CLngSafty(flexSelect.GetData(L_i, 10)) & " AND KikiType=0 order by RoomID,RoomIDSub,Syu"
                End If

                L_j = 0
                gdbRD = gcmd.ExecuteReader
                If gdbRD.HasRows = False Then

                    flexSelect.SetData(L_i, 25, "")
                    flexSelect.SetData(L_i, 24, "")
                    flexSelect.SetData(L_i, 26, 0)

                    flexSelect.SetData(L_i, 28, "")
                    flexSelect.SetData(L_i, 27, "")
                    flexSelect.SetData(L_i, 29, 0)

                    flexSelect.SetData(L_i, 36, 0)

                Else
                    On Error Resume Next

                    ' Syu 1 fills the first part slot (columns 24 to 26, price in 36), Syu 2 the
                    ' second (27 to 29, price in 37) and Syu 11 column 51. If several records
                    ' share a Syu, the last one read wins.
                    Do Until gdbRD.Read = False

                        If gdbRD("Syu").ToString = 1 Then
                            flexSelect.SetData(L_i, 25, gdbRD("HinbanB").ToString)
                            flexSelect.SetData(L_i, 24, gdbRD("HinName").ToString)
                            flexSelect.SetData(L_i, 26, gdbRD("Daisu"))
                            flexSelect.SetData(L_i, 36, gdbRD("Tanka"))
                        End If


                        If gdbRD("Syu").ToString = 2 Then
                            flexSelect.SetData(L_i, 28, gdbRD("HinbanB").ToString)
                            flexSelect.SetData(L_i, 27, gdbRD("HinName").ToString)
                            flexSelect.SetData(L_i, 29, gdbRD("Daisu"))
                            flexSelect.SetData(L_i, 37, gdbRD("Tanka"))
                        End If

                        If gdbRD("Syu").ToString = 11 Then
                            flexSelect.SetData(L_i, 51, gdbRD("HinbanB").ToString)
                        End If

                    Loop
                    On Error GoTo 0
                End If

                gdbRD.Close()

            Next

            L_k = 0

            ' Builds flexOther from rooms with KikiType_1 set and from type-6 rooms with
            ' KikiType_0 set: one row per room plus extra rows for sub equipment, with L_k
            ' counting the rows added.
            gcmd.CommandText = "select * from tblRoom  WHERE KikiType_1=1 OR (KikiType_0=1 AND RoomTypeID=6) order by SeqNumber"
            gdbRD = gcmd.ExecuteReader
            Do Until gdbRD.Read = False

                ' The label in column 2 becomes "レンジ(排気)" for block 12 rooms typed "居室(給気)",
                ' "居室(給気)" for type-6 rooms with KikiType_0, and the stored room type otherwise.
                ' RoomID lands in column 13 after eleven empty columns.
                If gdbRD("RoomBlockID") = 12 And gdbRD("RoomType") = "居室(給気)" Then
                    .flexOther.AddItem(gdbRD("FloorNew").ToString & vbTab & gdbRD("RoomName").ToString & vbTab & "レンジ(排気)" & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & gdbRD("RoomID").ToString, .flexOther.Rows.Count - 1)
                Else
                    If gdbRD("RoomTypeID") = 6 And gdbRD("KikiType_0") = 1 Then
                        .flexOther.AddItem(gdbRD("FloorNew").ToString & vbTab & gdbRD("RoomName").ToString & vbTab & "居室(給気)" & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & gdbRD("RoomID").ToString, .flexOther.Rows.Count - 1)

                    Else
                        .flexOther.AddItem(gdbRD("FloorNew").ToString & vbTab & gdbRD("RoomName").ToString & vbTab & gdbRD("RoomType").ToString & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & gdbRD("RoomID").ToString, .flexOther.Rows.Count - 1)
                    End If

                End If

                L_k = L_k + 1

                L_ExistHead = 0

                ' A type-6 room with KikiType_1 gets a second row labelled "居室(給気)" with sub id 1
                ' in column 22. L_ExistHead records that sub 1 already has a row.
                If gdbRD("RoomTypeID") = 6 And gdbRD("KikiType_1") = 1 Then
                    .flexOther.AddItem(gdbRD("FloorNew").ToString & vbTab & gdbRD("RoomName").ToString & vbTab & "居室(給気)" & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & gdbRD("RoomID").ToString, .flexOther.Rows.Count - 1)

                    .flexOther(.flexOther.Rows.Count - 2, 22) = 1

                    L_k = L_k + 1
                    L_ExistHead = 1
                End If

                ' A separate command and reader are used because gdbRD is still open on gcmd for
                ' the room loop.
                Dim cmdKiki As New OleDb.OleDbCommand
                Dim drdKiki As OleDb.OleDbDataReader
                cmdKiki.Connection = gcnDatabase
                cmdKiki.CommandText = "select * from tblHinban  WHERE RoomID=" & CLngSafty(gdbRD("RoomID").ToString()) & " AND KikiType=1 AND RoomIDSub>0 order by RoomID,RoomIDSub"
                drdKiki = cmdKiki.ExecuteReader
                If drdKiki.HasRows = False Then
                Else
                    Do While drdKiki.Read = True
                        ' Adds one row per sub-equipment record, with its RoomIDSub in column 22,
                        ' and skips sub 1 when the head row above already stands for it.
                        If L_ExistHead = 0 Or (L_ExistHead = 1 And drdKiki("RoomIDSub") > 1) Then
                            .flexOther.AddItem(gdbRD("FloorNew").ToString & vbTab & gdbRD("RoomName").ToString & vbTab & gdbRD("RoomType").ToString & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & gdbRD("RoomID").ToString, .flexOther.Rows.Count - 1)
                            L_k = L_k + 1
                            .flexOther(.flexOther.Rows.Count - 2, 22) = drdKiki("RoomIDSub")
                        End If

                    Loop

                End If

                drdKiki.Close()

            Loop

            gdbRD.Close()

            ' Third pass: fills flexOther rows from tblHinban records with KikiType 1 that match
            ' the RoomID in column 13 and the sub id in column 22. As before, L_i moves past
            ' inserted rows.
            L_i = 1
            intNo_SelectFrom = .flexOther.Rows.Count - 1
            For intNo_Other = 1 To intNo_SelectFrom + 50
                L_j = 0

                ' A zero RoomID marks the trailing blank row and ends the pass.
                If CLngSafty(.flexOther.GetData(L_i, 13)) = 0 Then Exit For
                gcmd.CommandText = "select * from tblHinban  WHERE RoomID=" & CLngSafty(.flexOther.GetData(L_i, 13)) & " AND RoomIDSub=" & CLngSafty(.flexOther.GetData(L_i, 22)) & " AND KikiType=1 order by RoomID,RoomIDSub"
                gdbRD = gcmd.ExecuteReader
                ' With no equipment, the part, count, price and flag cells are cleared, and the
                ' sub id in column 22 is reset to 0 unless it is the 1 set for a head row.
                If gdbRD.HasRows = False Then
                    .flexOther(L_i, 5) = ""
                    .flexOther(L_i, 4) = ""
                    .flexOther(L_i, 6) = 0
                    .flexOther(L_i, 14) = 0
                    .flexOther(L_i, 17) = 0

                    If .flexOther(L_i, 22) <> 1 Then
                        .flexOther(L_i, 22) = 0
                    End If

                    L_i = L_i + 1
                Else

                    On Error Resume Next
                    Do Until gdbRD.Read = False

                        ' Extra records insert rows that copy columns 0 to 3 and the RoomID,
                        ' number themselves with L_j in column 22, and show columns 4 to 12 in
                        ' deep sky blue. On the second record, the group's first row turns blue.
                        If L_j > 0 Then
                            .flexOther.Rows.Insert(L_i)
                            For L_r = 0 To 3
                                .flexOther.SetData(L_i, L_r, .flexOther.GetData(L_i - 1, L_r))
                            Next
                            .flexOther.SetData(L_i, 13, .flexOther.GetData(L_i - 1, 13))
                            .flexOther.SetData(L_i, 22, L_j)

                            Dim CellStyleDef As C1.Win.C1FlexGrid.CellStyle
                            CellStyleDef = .flexOther.Styles.Add("DeepSkyBlue")
                            CellStyleDef.ForeColor = Color.DeepSkyBlue

                            .flexOther.GetCellRange(L_i, 4, L_i, 12).Style = CellStyleDef

                            If L_j = 1 Then
                                CellStyleDef = .flexOther.Styles.Add("Blue")
                                CellStyleDef.ForeColor = Color.Blue
                                .flexOther.GetCellRange(L_i - 1, 4, L_i - 1, 12).Style = CellStyleDef
                            End If

                        End If

                        If gdbRD("Hinban").ToString = "#" Then
                            .flexOther(L_i, 5) = ""
                            .flexOther(L_i, 4) = ""
                        Else
                            .flexOther(L_i, 5) = gdbRD("Hinban").ToString
                            .flexOther(L_i, 4) = gdbRD("HinName").ToString
                        End If

                        .flexOther(L_i, 6) = gdbRD("Daisu")
                        .flexOther(L_i, 14) = gdbRD("Tanka")
                        .flexOther(L_i, 17) = gdbRD("KikiFlg")
                        ' Column 22 ends up holding the record's own RoomIDSub, replacing the L_j
                        ' set on insertion.
                        .flexOther(L_i, 22) = gdbRD("RoomIDSub")
                        .flexOther(L_i, 21) = gdbRD("DuctSw2")

                        ' When AnsiLenB reports 7 for the DuctSw2 text, column 21 holds ten times
                        ' the value, so 1234567 becomes 12345670.
                        If AnsiLenB(gdbRD("DuctSw2").ToString) = 7 Then .flexOther(L_i, 21) = gdbRD("DuctSw2") * 10

                        ' Error handling is reset after each record is read, so the Resume Next
                        ' above covers only the first record's reads.
                        On Error GoTo 0
                        L_j = L_j + 1
                        L_i = L_i + 1
                    Loop

                    ' Only column 1 is made mergeable here, together with this room's rows from
                    ' L_i - L_j to L_i - 1.
                    .flexOther.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
                    If L_j > 0 Then
                        For L_r = L_i - L_j To L_i - 1
                            .flexOther.Rows(L_r).AllowMerging = True
                        Next

                        For L_r = 1 To 1
                            .flexOther.Cols(L_r).AllowMerging = True
                        Next

                    End If

                End If

                gdbRD.Close()

            Next

            'フード類
            For L_i = 1 To .flexOther.Rows.Count - 1

                ' Hood and part pass over every flexOther row, keyed by the RoomID and RoomIDSub
                ' columns named in OtherTextMatrixIndex.
                gcmd.CommandText = "select * from tblBuzai  WHERE RoomID=" & CLngSafty(.flexOther(L_i, OtherTextMatrixIndex.gcintOtherIdx_RoomID)) & " AND RoomIDSub=" & CLngSafty(.flexOther(L_i, OtherTextMatrixIndex.gcintOtherIdx_RoomIDSub)) & " AND KikiType=1 order by RoomID,Syu"

                gdbRD = gcmd.ExecuteReader
                If gdbRD.HasRows = False Then

                    .flexOther(L_i, 8) = ""
                    .flexOther(L_i, 7) = ""
                    .flexOther(L_i, 9) = 0
                    .flexOther(L_i, 11) = ""
                    .flexOther(L_i, 10) = ""
                    .flexOther(L_i, 12) = 0
                    .flexOther(L_i, 15) = 0
                    .flexOther(L_i, 16) = 0

                Else
                    On Error Resume Next
                    Do Until gdbRD.Read = False

                        ' Parts are written only for rows with a real equipment part number in
                        ' column 5. A blank or "#" part leaves the part columns unchanged and only
                        ' prints the part number to debug output.
                        If Trim(.flexOther(L_i, 5)) = "" Or .flexOther(L_i, 5) = "#" Then
                            Debug.Print(gdbRD("HinbanB").ToString)
                        Else
                            ' Syu 1 fills columns 7 to 9 with its price in 15, Syu 2 columns 10 to
                            ' 12 with its price in 16, and Syu 11 column 25. Later records with
                            ' the same Syu overwrite earlier ones.
                            If gdbRD("Syu").ToString = 1 Then
                                .flexOther(L_i, 8) = gdbRD("HinbanB").ToString
                                .flexOther(L_i, 7) = gdbRD("HinName").ToString
                                .flexOther(L_i, 9) = gdbRD("Daisu")
                                .flexOther(L_i, 15) = gdbRD("Tanka")
                            End If
                            If gdbRD("Syu").ToString = 2 Then
                                .flexOther(L_i, 11) = gdbRD("HinbanB").ToString
                                .flexOther(L_i, 10) = gdbRD("HinName").ToString
                                .flexOther(L_i, 12) = gdbRD("Daisu")
                                .flexOther(L_i, 16) = gdbRD("Tanka")
                            End If
                            If gdbRD("Syu").ToString = 11 Then
                                .flexOther(L_i, 25) = gdbRD("HinbanB").ToString
                            End If
                        End If

                    Loop
                    On Error GoTo 0
                End If

                gdbRD.Close()
            Next

            Dim Row As Int16
            Dim intRowMarker As Int32

            ' Refreshes stored unit prices. For each part number present, a positive GetTanka
            ' result that differs from the stored price replaces it, while a zero or negative
            ' result keeps the saved price.
            For Row = 3 To .flexSelect.Rows.Count - 1
                If Trim(.flexSelect(Row, 22)) <> "" Then
                    intRowMarker = GetTanka(Trim(.flexSelect(Row, 22)))
                    If intRowMarker > 0 And intRowMarker <> CLngSafty(.flexSelect(Row, SelectTextMatrixIndex.gcintSelectIdx_Tanka)) Then .flexSelect(Row, 35) = intRowMarker
                End If
                If Trim(.flexSelect(Row, 25)) <> "" Then
                    intRowMarker = GetTanka(Trim(.flexSelect(Row, 25)))
                    If intRowMarker > 0 And intRowMarker <> CLngSafty(.flexSelect(Row, SelectTextMatrixIndex.gcintSelectIdx_TankaB1)) Then .flexSelect(Row, 36) = intRowMarker
                End If
                If Trim(.flexSelect(Row, 28)) <> "" Then
                    intRowMarker = GetTanka(Trim(.flexSelect(Row, 28)))
                    If intRowMarker > 0 And intRowMarker <> CLngSafty(.flexSelect(Row, SelectTextMatrixIndex.gcintSelectIdx_TankaB2)) Then .flexSelect(Row, 37) = intRowMarker
                End If
            Next

            ' Same price refresh for flexOther's equipment part in column 5 and its two part slots
            ' in columns 8 and 11.
            For Row = 1 To .flexOther.Rows.Count - 1
                If Trim(.flexOther(Row, 5)) <> "" Then
                    intRowMarker = GetTanka(Trim(.flexOther(Row, 5)))
                    If intRowMarker > 0 And intRowMarker <> CLngSafty(.flexOther(Row, OtherTextMatrixIndex.gcintOtherIdx_Tanka)) Then .flexOther(Row, 14) = intRowMarker
                End If
                If Trim(.flexOther(Row, 8)) <> "" Then
                    intRowMarker = GetTanka(Trim(.flexOther(Row, 8)))
                    If intRowMarker > 0 And intRowMarker <> CLngSafty(.flexOther(Row, OtherTextMatrixIndex.gcintOtherIdx_TankaB1)) Then .flexOther(Row, 15) = intRowMarker
                End If
                If Trim(.flexOther(Row, 11)) <> "" Then
                    intRowMarker = GetTanka(Trim(.flexOther(Row, 11)))
                    If intRowMarker > 0 And intRowMarker <> CLngSafty(.flexOther(Row, OtherTextMatrixIndex.gcintOtherIdx_TankaB2)) Then .flexOther(Row, 16) = intRowMarker
                End If
            Next


            ' Runs only after every row, part and price is in place.
            Call CalcEffect()


            ' Drops the trailing blank row kept during loading, but never the third header row.
            If .flexSelect.Rows.Count > 3 Then .flexSelect.Rows.Count = .flexSelect.Rows.Count - 1
            ' Selects the first data row across all columns. Errors are suppressed so that a grid
            ' with no data rows simply keeps its selection.
            On Error Resume Next
            .flexSelect.Row = 3
            .flexSelect.RowSel = 3
            .flexSelect.Col = 0
            .flexSelect.ColSel = .flexSelect.Cols.Count() - 1

            On Error GoTo 0

            If .flexOther.Rows.Count > 2 Then .flexOther.Rows.Count = .flexOther.Rows.Count - 1
            On Error Resume Next
            .flexOther.Row = 1
            .flexOther.RowSel = 1
            .flexOther.Col = 0
            .flexOther.ColSel = .flexOther.Cols.Count() - 1

            On Error GoTo 0

            ' When no rooms were found for flexOther, the grid is cut to its header row.
            If L_k = 0 Then
                .flexOther.Rows.Count = 1
            End If

        End With

    End Sub

    ''' <summary>
    ''' Reads VentChk from tblBukken and, for one flexSelect row, stores the ventilation rate in
    ''' column 42 and the required airflow in column 14. ReadRoomDataSen calls it for each room row
    ''' before it expands rooms into several rows.
    ''' </summary>
    Public Sub CalcNeedQforflexSelect(ByVal intRow As Int16)

        '機器選定部品の必要Ｑを求める。

        Dim L_i As Int16
        Dim L_j As Int16
        Dim L_k As Int16
        Dim L_VentChk As Int16

        Dim strCmd As String
        Dim D_NeedQ As Decimal
        Dim D_LoadQ As Decimal
        Dim D_Daisu As Decimal


        L_VentChk = 0

        gcmd.CommandText = "select * from tblBukken "

        gdbRD = gcmd.ExecuteReader
        ' If tblBukken holds several records, the VentChk of the last one read is used; a blank
        ' value counts as 0.
        Do Until gdbRD.Read = False

            If gdbRD("VentChk").ToString = "" Then
                L_VentChk = 0
            Else
                L_VentChk = CIntSafty(gdbRD("VentChk"))
            End If
        Loop
        gdbRD.Close()

        Dim D_VentCnt As Decimal
        Dim D_Capacity As Decimal
        Dim D_CapacityTotal As Decimal

        Dim D_Need_ChangeQ As Decimal

        L_i = intRow

        D_VentCnt = frmMain.flexSelect(L_i, 11)

        ' With VentChk 1, a base rate of 0.3, 0.5 or 0.7 is lowered in steps as column 8 grows;
        ' for example, 0.5 with 4.2 falls in the under-5.8 band and gives 0.3. Any other base rate
        ' leaves the result at its initial 0.
        If L_VentChk = 1 Then
            D_CapacityTotal = frmMain.flexSelect(L_i, 8)

            D_NeedQ = D_VentCnt
            If D_NeedQ = 0.3D Then

                If D_CapacityTotal < 3.5 Then
                    D_Need_ChangeQ = 0.3
                ElseIf D_CapacityTotal < 6.9 Then
                    D_Need_ChangeQ = 0.2
                ElseIf D_CapacityTotal < 13.8 Then
                    D_Need_ChangeQ = 0.1
                Else
                    D_Need_ChangeQ = 0.05
                End If

            ElseIf D_NeedQ = 0.5D Then
                If D_CapacityTotal < 2.9 Then
                    D_Need_ChangeQ = 0.5
                ElseIf D_CapacityTotal < 3.9 Then
                    D_Need_ChangeQ = 0.4
                ElseIf D_CapacityTotal < 5.8 Then
                    D_Need_ChangeQ = 0.3
                ElseIf D_CapacityTotal < 11.5 Then
                    D_Need_ChangeQ = 0.2
                Else
                    D_Need_ChangeQ = 0.1
                End If


            ElseIf D_NeedQ = 0.7D Then
                If D_CapacityTotal < 2.7 Then
                    D_Need_ChangeQ = 0.7
                ElseIf D_CapacityTotal < 3.3 Then
                    D_Need_ChangeQ = 0.6
                ElseIf D_CapacityTotal < 4.1 Then
                    D_Need_ChangeQ = 0.5
                ElseIf D_CapacityTotal < 5.4 Then
                    D_Need_ChangeQ = 0.4
                ElseIf D_CapacityTotal < 8.1 Then
                    D_Need_ChangeQ = 0.3
                ElseIf D_CapacityTotal < 16.1 Then
                    D_Need_ChangeQ = 0.2
                Else
                    D_Need_ChangeQ = 0.1
                End If


            End If
        Else
            ' Without VentChk 1, the ventilation count is used as the rate unchanged.
            D_Need_ChangeQ = D_VentCnt

        End If

        frmMain.flexSelect(L_i, 42) = D_Need_ChangeQ

        ' D_Capacity first holds the room area and D_Daisu the height, and their product, rounded
        ' with fRound_Cap mode 0, is the volume. D_Capacity is then reused for the rate, so area
        ' 10 and height 2.4 give 24, which at rate 0.5 becomes a load of 12 before mode-1
        ' rounding.
        D_Capacity = CDecSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_RoomArea))
        D_Daisu = CDecSafty(frmMain.flexSelect(L_i, SelectTextMatrixIndex.gcintSelectIdx_RoomHeight))

        D_NeedQ = D_Capacity * D_Daisu
        D_NeedQ = fRound_Cap(0, D_NeedQ)

        D_Capacity = D_Need_ChangeQ

        D_LoadQ = D_NeedQ * D_Capacity
        D_LoadQ = fRound_Cap(1, D_LoadQ)

        frmMain.flexSelect(L_i, 14) = D_LoadQ

    End Sub

    ''' <summary>
    ''' Gives 19 named fields the consecutive positions 0 to 18, so code can refer to a field
    ''' position by name instead of by number.
    ''' </summary>
    Public Enum AutoHinCode
        GroupNo = 0
        GroupName = 1
        RecNo = 2
        ButtonNo = 3
        ButtonName = 4
        Code1 = 5
        Limited_flg = 6
        Class_flg = 7
        RoomNo = 8
        OrderNo = 9
        RelationNo = 10
        Action_flg = 11
        Floor_flg = 12
        Judge_flg = 13
        Hinban = 14
        addPN = 15
        Hinban_SA = 16
        flgSW = 17
        chk = 18
    End Enum


End Module
