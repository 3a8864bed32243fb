' Loads the saved rooms and their equipment from the project database into two C1FlexGrid grids on
' frmMain. Rooms flagged KikiType_0 go into flexSelect from row 3. Each room is expanded into one
' grid row per tblHinban record and then gets part columns from tblBuzai. Rooms flagged
' KikiType_1, plus type-6 rooms, go into flexOther from row 1 and are expanded the same way, with
' duct marks taken from tblDuctPipe. Almost every query shares the gcmd command and the gdbRD
' reader, so each reader is closed before the next ExecuteReader. At the end, unit prices are
' refreshed through GetTanka, CalcEffect runs, and the blank row kept at the end of each grid is
' dropped.
Option Strict Off
Option Explicit On

Partial Module basReadRoomDataSen

    ''' <summary>
    ''' Room rows are added to frmMain.flexSelect, but the equipment, part and merge passes below
    ''' read and insert rows through this parameter. Those passes see the loaded rooms only when the
    ''' parameter refers to frmMain.flexSelect.
    ''' </summary>
    Public Sub ReadRoomDataSen(ByRef flexSelect As C1.Win.C1FlexGrid.C1FlexGrid)

        Dim r1 As Integer
        Dim r2 As Integer
        Dim c As Short
        Dim c2 As Short
        Dim lRoomCount As Short
        Dim dblQ As Decimal
        Dim dblQ0 As Decimal
        Dim dblQ1 As Decimal
        Dim dblQ2 As Decimal
        Dim i As Short
        Dim id As Short
        Dim c0 As Short
        Dim strAppName As String
        ' Holds the GetTanka result when unit prices are refreshed at the end.
        Dim s1 As Integer
        ' Scratch string that each field passes through before it is converted by the CIntSafty or
        ' CLngSafty helpers.
        Dim s4 As String

        ' Counts the tblHinban records found for the current flexOther room; it drives row
        ' insertion and merging there.
        Dim m_Cnt As Integer
        ' Second command, so the equipment lookup can run while gdbRD is still open on the tblRoom
        ' rows.
        Dim cmdSub As System.Data.OleDb.OleDbCommand
        Dim rs As System.Data.OleDb.OleDbDataReader

        ' Keeps rows 0 to 2 and then replaces row 3 with a fresh blank row. That row stays last as
        ' a sentinel, because every AddItem below inserts at Rows.Count-1, just above it.
        frmMain.flexSelect.Rows.Count = 4

        frmMain.flexSelect.AddItem("", 3)
        frmMain.flexSelect.RemoveItem(4)

        ' Same sentinel setup for flexOther: row 0 is kept and a blank row 1 sits at the end.
        frmMain.flexOther.Rows.Count = 2
        frmMain.flexOther.AddItem("", 1)
        frmMain.flexOther.RemoveItem(2)

        'ルームDBを読んでflexSELECTにセット
        gcmd.CommandText = "select * from tblRoom  WHERE KikiType_0=1 order by SeqNumber"

        ' Results arrive in SeqNumber order, so the grid order follows the stored room sequence.
        gdbRD = gcmd.ExecuteReader()

        While gdbRD.Read()

            ' The leading tab leaves column 0 for the label set below. The fields fill columns 1
            ' to 13, with RoomCapacity in 9, RoomID in 10 and Ventilation in 11. With 4 rows
            ' (sentinel at 3), the insert at index 3 puts the room at row 3 and the sentinel at 4.
            ' That is why the new room is addressed as Rows.Count-2 from here on.
            frmMain.flexSelect.AddItem(vbTab & gdbRD("FloorNew").ToString & vbTab & gdbRD("RoomName").ToString _
             & vbTab & gdbRD("RoomType").ToString & vbTab & gdbRD("CalcType").ToString & vbTab & gdbRD("RoomAreaInputM2").ToString _
             & vbTab & gdbRD("RoomAreaInputJou").ToString & vbTab & gdbRD("RoomArea").ToString & vbTab & gdbRD("RoomHeight").ToString _
             & vbTab & Format(gdbRD("RoomCapacity"), "0.00") & vbTab & gdbRD("RoomID").ToString & vbTab & gdbRD("Ventilation").ToString _
             & vbTab & gdbRD("ColorCode").ToString & vbTab & gdbRD("MatArea").ToString, frmMain.flexSelect.Rows.Count - 1)
            ' Column 36 is filled outside the AddItem text, because the tab string stops at column
            ' 13.
            frmMain.flexSelect.Item(frmMain.flexSelect.Rows.Count - 2, 36) = gdbRD("ZumenID").ToString

            strAppName = ""
            ' Turns ApplyKbn into the label shown in column 0. Codes 5 and 51 share one label.
            ' Code 0 stays blank unless the room type is the no-equipment type, and any unlisted
            ' code also leaves it blank.
            Select Case gdbRD("ApplyKbn")
                Case 0
                    strAppName = ""
                    If gdbRD("RoomType") = "機器設定なし" Then strAppName = "対象外"
                Case 1
                    strAppName = "対象外"
                Case 2
                    strAppName = "個別"
                Case 3
                    strAppName = "全体"
                Case 5, 51
                    strAppName = "共用1"
                Case 52
                    strAppName = "共用2"
                Case 53
                    strAppName = "共用3"
                Case 54
                    strAppName = "共用4"
                Case 55
                    strAppName = "共用5"
                Case 56
                    strAppName = "共用6"
            End Select
            frmMain.flexSelect.Item(frmMain.flexSelect.Rows.Count - 2, 0) = strAppName
            ' Column 45 keeps RoomTypeID, except that a type-6 room also flagged KikiType_1 is
            ' stored as 1.
            frmMain.flexSelect.Item(frmMain.flexSelect.Rows.Count - 2, 45) = gdbRD("RoomTypeID")
            If (gdbRD("RoomTypeID") = 6) And (gdbRD("KikiType_1") = 1) Then
                frmMain.flexSelect.Item(frmMain.flexSelect.Rows.Count - 2, 45) = 1
            End If
            ' Column 46 holds the raw ApplyKbn, but a value that converts to 0 is replaced by 51.
            ' The label above was chosen from the raw value, so such a room shows a blank label
            ' while column 46 reads 51.
            frmMain.flexSelect.Item(frmMain.flexSelect.Rows.Count - 2, 46) = gdbRD("ApplyKbn")

            s4 = gdbRD("ApplyKbn").ToString
            If CIntSafty(s4) = 0 Then
                frmMain.flexSelect.Item(frmMain.flexSelect.Rows.Count - 2, 46) = 51
            End If
            ' Column 47 keeps FloorID for the room.
            frmMain.flexSelect.Item(frmMain.flexSelect.Rows.Count - 2, 47) = gdbRD("FloorID")
            ' Area number for column 49. ApplyKbn 2 forces 0, and any other kind turns a missing
            ' or zero AreaNo into 1. For example, a blank AreaNo with ApplyKbn 3 gives 1.
            s4 = gdbRD("AreaNo").ToString
            i = CIntSafty(s4)
            s4 = gdbRD("ApplyKbn")
            If CIntSafty(s4) = 2 Then
                i = 0
            Else
                If i = 0 Then i = 1
            End If
            frmMain.flexSelect.Item(frmMain.flexSelect.Rows.Count - 2, 49) = i

            Dim strRoomName As String
            ' Overwrites the raw name that AddItem put in column 2 with a trimmed, single-line
            ' version, because a CR or LF in the stored name would break the cell text.
            strRoomName = Trim(gdbRD("RoomName").ToString)
            strRoomName = strRoomName.Replace(vbCr, "").Replace(vbLf, "")
            frmMain.flexSelect.Item(frmMain.flexSelect.Rows.Count - 2, 2) = strRoomName

        End While

        ' The shared reader is closed here, because gdbRD is reassigned by every query that
        ' follows.
        gdbRD.Close()

        '換気回数が指定されてない場合は既定値にする
        For r1 = 3 To frmMain.flexSelect.Rows.Count - 1
            ' A zero or unconvertible ventilation value in column 11 is replaced by L_W.Vent
            ' before the required volume is worked out.
            If CDecSafty(frmMain.flexSelect.Item(r1, 11)) = 0 Then
                frmMain.flexSelect.Item(r1, 11) = L_W.Vent
            End If
        Next r1


        '必要換気量を計算してflexの必要Qにセット
        For r1 = 3 To frmMain.flexSelect.Rows.Count - 1
            ' Runs for every loaded room row, after the ventilation fill above.
            CalcNeedQforflexSelect(r1)
        Next


        ' c is the real row cursor, and r1 only bounds the number of passes. Extra equipment
        ' records insert rows, which pushes later rooms down, so c jumps by the number of rows
        ' each room ends up with. r2+50 is only an upper limit.
        c = 3 : r2 = frmMain.flexSelect.Rows.Count - 1
        lRoomCount = r2 + 50
        For r1 = 3 To lRoomCount
            ' The loop ends at the first blank column 1 found at row r1, when an error occurs
            ' while computing dblQ, or at the upper limit.
            If Trim(frmMain.flexSelect.Item(r1, 1)) = "" Then Exit For
            ' Resume Next stays in force past this check when no error occurs. Failures in the
            ' query setup below are therefore also passed over until the handler is reset inside
            ' the read loop.
            On Error Resume Next
            ' Base volume for a room with no equipment: column 9 times column 44. Column 44 is
            ' never written by this method.
            dblQ = CDecSafty(frmMain.flexSelect.Item(c, 9)) * CDecSafty(flexSelect.GetData(c, 44))
            If Err.Number <> 0 Then
                On Error GoTo 0
                Exit For
            End If


            ' KikiType 0 equipment of the room, ordered by RoomIDSub, so the first record lands on
            ' the room's own row.
            gcmd.CommandText = "select * from tblHinban  WHERE RoomID=" & CLngSafty(flexSelect.GetData(c, 10)) & " AND KikiType=0 order by RoomID,RoomIDSub"
            i = 0
            gdbRD = gcmd.ExecuteReader()

            ' No equipment: the room keeps its single row. Column 14 gets dblQ, every equipment,
            ' price and option column is reset to 0 or blank, and the cursor moves one row.
            If gdbRD.HasRows = False Then
                flexSelect.SetData(c, 14, Format(dblQ, "0.00"))
                flexSelect.SetData(c, 15, 0)
                flexSelect.SetData(c, 16, 0)
                flexSelect.SetData(c, 18, 0)

                flexSelect.SetData(c, 23, "")
                flexSelect.SetData(c, 22, "")

                flexSelect.SetData(c, 24, 0)

                flexSelect.SetData(c, 32, 0)
                flexSelect.SetData(c, 33, 0)
                flexSelect.SetData(c, 34, 0)
                flexSelect.SetData(c, 35, 0)
                flexSelect.SetData(c, 37, 0)
                flexSelect.SetData(c, 40, 0)
                flexSelect.SetData(c, 20, "")
                flexSelect.SetData(c, 41, 0)
                flexSelect.SetData(c, 42, 0)
                flexSelect.SetData(c, 43, "")

                flexSelect.SetData(c, 50, 0)

                flexSelect.SetData(c, 51, "")

                c = c + 1
            Else
                ' Each record fills row c. i counts the records of the current room, so i=0 means
                ' the room's own row.
                While gdbRD.Read
                    ' From the second record on, a new row is inserted at c. Columns 0 to 15 are
                    ' copied from the row above, along with 45, 46, 47 and 49, which lie outside
                    ' that range. Example: a room at row 5 with three records ends up on rows 5 to
                    ' 7, and c finishes at 8, on the next room.
                    If i > 0 Then
                        flexSelect.Rows.Insert(c)
                        For c2 = 0 To 15
                            flexSelect.SetData(c, c2, flexSelect.GetData(c - 1, c2))
                        Next c2

                        flexSelect.Item(c, 0) = flexSelect.Item(c - 1, 0)
                        flexSelect.Item(c, 45) = flexSelect.Item(c - 1, 45)
                        flexSelect.Item(c, 46) = flexSelect.Item(c - 1, 46)
                        flexSelect.Item(c, 47) = flexSelect.Item(c - 1, 47)
                        flexSelect.Item(c, 49) = flexSelect.Item(c - 1, 49)

                        ' Column 41 gets i for now, so the check on column 41 further down treats
                        ' this row as an added one. The copied area, volume and ventilation values
                        ' are zeroed so the room's quantities sit only on its first row.
                        flexSelect.SetData(c, 41, i)
                        flexSelect.SetData(c, 5, 0)
                        flexSelect.SetData(c, 6, 0)
                        flexSelect.SetData(c, 7, 0)
                        flexSelect.SetData(c, 8, 0)
                        flexSelect.SetData(c, 9, 0)
                        flexSelect.SetData(c, 11, 0)
                        flexSelect.SetData(c, 14, 0)

                        Dim oStyle As C1.Win.C1FlexGrid.CellStyle
                        ' Added rows are tinted cyan over columns 4 to 15.
                        oStyle = flexSelect.Styles.Add("Cyan")
                        oStyle.ForeColor = Color.Cyan
                        Dim oRange As C1.Win.C1FlexGrid.CellRange
                        oRange = flexSelect.GetCellRange(c, 4, c, 15)
                        oRange.Style = oStyle
                        Dim oStyle2 As C1.Win.C1FlexGrid.CellStyle
                        ' The first row turns blue only when a second record appears, so a room
                        ' with a single unit keeps the default colour.
                        If i = 1 Then
                            Dim oRange2 As C1.Win.C1FlexGrid.CellRange
                            oStyle2 = flexSelect.Styles.Add("Blue")
                            oStyle2.ForeColor = Color.Blue
                            oRange2 = flexSelect.GetCellRange(c - 1, 4, c - 1, 15)
                            oRange2.Style = oStyle2
                        End If

                    End If

                    ' Recomputed per row and passed through fRound_Cap. On added rows column 9 was
                    ' just zeroed, so dblQ comes out as 0 there.
                    dblQ = CDecSafty(flexSelect.GetData(c, 9)) * CDecSafty(flexSelect.GetData(c, 44))
                    dblQ = fRound_Cap(1, dblQ)

                    ' Only the room's own row gets column 14; inserted rows carry i>0 in column 41
                    ' and skip it.
                    If CIntSafty(flexSelect.GetData(c, 41)) = 0 Then
                        If gdbRD("NeedQ") = 0 Then
                            flexSelect.SetData(c, 14, Format(dblQ, "0.00"))
                        Else
                            flexSelect.SetData(c, 14, Format(dblQ, "0.00"))
                        End If
                    End If
                    ' The three stored effect volumes feed columns 16, 17 and 18 below.
                    dblQ0 = gdbRD("EffectQ0")
                    dblQ1 = gdbRD("EffectQ")
                    dblQ2 = gdbRD("EffectQ1")

                    ' From here until the handler is reset, a missing or null field in the record
                    ' leaves its cell unchanged instead of stopping the load.
                    On Error Resume Next
                    flexSelect.SetData(c, 15, gdbRD("NeedP"))

                    ' For the listed KikiFlg codes, the three volumes are copied as stored. Other
                    ' codes zero column 17 whenever EffectQ1 is nonzero and KikiFlg is not 13.
                    ' Example: EffectQ 120 with EffectQ1 80 shows 0.00 and 80.00.
                    Select Case gdbRD("KikiFlg")
                        Case 1, 2, 21, 22, 23, 24, 25, 26, 12, 120
                            flexSelect.SetData(c, 16, Format(dblQ0, "0.00"))
                            flexSelect.SetData(c, 17, Format(dblQ1, "0.00"))
                            flexSelect.SetData(c, 18, Format(dblQ2, "0.00"))
                        Case Else
                            ' When DuctSw2 is 1, the values are read again straight from the
                            ' record. KikiFlg 4 also gets a gold background on the cell that
                            ' carries the volume.
                            s4 = gdbRD("DuctSw2")
                            If CLngSafty(s4) = 1 Then
                                s4 = gdbRD("KikiFlg").ToString
                                If CIntSafty(s4) = 4 Then
                                    Dim oStyle As C1.Win.C1FlexGrid.CellStyle
                                    oStyle = flexSelect.Styles.Add("Gold")
                                    oStyle.BackColor = Color.Gold

                                    Dim oRange As C1.Win.C1FlexGrid.CellRange
                                    ' Gold goes on column 18 when EffectQ1 is nonzero, and
                                    ' otherwise on column 16.
                                    If Not CDbl(gdbRD("EffectQ1").ToString) = 0.0# And (Not CDbl(gdbRD("KikiFlg").ToString) = 13.0#) Then
                                        oRange = flexSelect.GetCellRange(c, 18, c, 18)
                                    Else
                                        oRange = flexSelect.GetCellRange(c, 16, c, 16)
                                    End If
                                    oRange.Style = oStyle
                                End If
                                flexSelect.SetData(c, 16, Format(gdbRD("EffectQ0"), "0.00"))
                                If Not CDbl(gdbRD("EffectQ1").ToString) = 0.0# And (Not CDbl(gdbRD("KikiFlg").ToString) = 13.0#) Then
                                    flexSelect.SetData(c, 17, Format(0, "0.00"))
                                Else
                                    flexSelect.SetData(c, 17, Format(gdbRD("EffectQ"), "0.00"))
                                End If
                                flexSelect.SetData(c, 18, Format(gdbRD("EffectQ1"), "0.00"))

                            Else
                                flexSelect.SetData(c, 16, Format(dblQ0, "0.00"))
                                If Not dblQ2 = 0 And (Not CDbl(gdbRD("KikiFlg").ToString) = 13.0#) Then
                                    flexSelect.SetData(c, 17, Format(0, "0.00"))
                                Else
                                    flexSelect.SetData(c, 17, Format(dblQ1, "0.00"))
                                End If
                                flexSelect.SetData(c, 18, Format(dblQ2, "0.00"))
                            End If
                    End Select

                    ' A product code of "#" marks a record with no product, so the code and name
                    ' cells are left blank.
                    If gdbRD("Hinban").ToString = "#" Then
                        flexSelect.SetData(c, 23, "")
                        flexSelect.SetData(c, 22, "")
                    Else
                        flexSelect.SetData(c, 23, gdbRD("Hinban").ToString)
                        flexSelect.SetData(c, 22, gdbRD("HinName").ToString)
                    End If

                    ' Unit count, calculated volume and pressure, and power go to columns 24, 32,
                    ' 33 and 34.
                    flexSelect.SetData(c, 24, gdbRD("Daisu"))

                    flexSelect.SetData(c, 32, gdbRD("CalcQ"))
                    flexSelect.SetData(c, 33, gdbRD("CalcP"))

                    flexSelect.SetData(c, 34, gdbRD("Power"))

                    '****Add0514
                    Dim l_Run_Cost As Long
                    l_Run_Cost = 0
                    s4 = gdbRD("Power").ToString
                    ' Running cost = power / 1000 × 720 × gIni.sngRunCost. Assigning the result to
                    ' a Long rounds away the fraction. Example: power 30 and a rate of 25 give
                    ' 0.03 × 720 × 25 = 540.
                    l_Run_Cost = CSngSafty(s4) / 1000 * 720 * gIni.sngRunCost
                    flexSelect.SetData(c, 35, l_Run_Cost)
                    '****Add0514

                    flexSelect.SetData(c, 37, gdbRD("Tanka"))
                    flexSelect.SetData(c, 40, gdbRD("KikiFlg"))

                    ' CalcSyu picks the column 20 label: 1 and 2 are fixed labels, any other value
                    ' leaves it blank, and 0 derives the label from KikiFlg.
                    c0 = CIntSafty(gdbRD("CalcSyu"))
                    Select Case c0
                        Case 0
                            Select Case gdbRD("KikiFlg")
                                Case 1, 2, 21, 22, 23, 24, 25, 26
                                    flexSelect.SetData(c, 20, "個別")
                                Case Else
                                    flexSelect.SetData(c, 20, "共用室")
                            End Select
                        Case 1
                            flexSelect.SetData(c, 20, "個別")
                        Case 2
                            flexSelect.SetData(c, 20, "共用室")
                        Case Else
                            flexSelect.SetData(c, 20, "")
                    End Select

                    ' The temporary index in column 41 is replaced by the stored RoomIDSub, which
                    ' the tblBuzai query below filters on.
                    flexSelect.SetData(c, 41, gdbRD("RoomIDSub"))

                    ' Sub-units (RoomIDSub > 0) take their own drawing ID and room type instead of
                    ' the values copied from the room's row.
                    If CIntSafty(gdbRD("RoomIDSub")) > 0 Then
                        flexSelect.SetData(c, 36, gdbRD("ZumenID"))
                        flexSelect.SetData(c, 3, gdbRD("RoomType").ToString)
                    End If

                    ' Column 42 holds the duct switch code, which is 0 for the listed KikiFlg
                    ' codes. For other codes, column 21 gets a mark when DuctSw2 is 1, 101 or 2.
                    ' It also gets a mark when IsQhi_Ten returns 1, unless the code is 1000100 or
                    ' 10001000.
                    Select Case gdbRD("KikiFlg")
                        Case 1, 2, 21, 22, 25, 26
                            flexSelect.SetData(c, 42, 0)
                        Case Else
                            If (gdbRD("EffectQ0") = 0) And (gdbRD("EffectQ1") = 0) Then
                                flexSelect.SetData(c, 42, 0)
                                flexSelect.SetData(c, 42, gdbRD("DuctSw2"))

                                If gdbRD("DuctSw2") = 1 Or gdbRD("DuctSw2") = 101 Or gdbRD("DuctSw2") = 2 Then
                                    flexSelect.SetData(c, 21, "　○")
                                End If

                                If IsQhi_Ten(GetKikiFlg_N(gdbRD("Hinban").ToString)) = 1 Then
                                    If gdbRD("DuctSw2") = 1000100 Or gdbRD("DuctSw2") = 10001000 Then
                                    Else
                                        flexSelect.SetData(c, 21, "　○")
                                    End If

                                    ' When AnsiLenB of the code text gives 7, column 42 stores the
                                    ' code times ten (1000100 × 10 = 10001000).
                                    If AnsiLenB(gdbRD("DuctSw2").ToString) = 7 Then
                                        flexSelect.Item(c, 42) = gdbRD("DuctSw2") * 10
                                    End If
                                End If
                            Else
                                flexSelect.SetData(c, 42, gdbRD("DuctSw2"))

                                If gdbRD("DuctSw2") = 1 Or gdbRD("DuctSw2") = 101 Or gdbRD("DuctSw2") = 2 Then
                                    flexSelect.SetData(c, 21, "　○")
                                End If

                                If IsQhi_Ten(GetKikiFlg_N(gdbRD("Hinban").ToString)) = 1 Then
                                    If gdbRD("DuctSw2") = 1000100 Or gdbRD("DuctSw2") = 10001000 Then
                                    Else
                                        flexSelect.SetData(c, 21, "　○")
                                    End If

                                    If AnsiLenB(gdbRD("DuctSw2").ToString) = 7 Then
                                        flexSelect.Item(c, 42) = gdbRD("DuctSw2") * 10
                                    End If
                                End If
                            End If
                    End Select

                    ' Note, auto-selection flag, notch selection and notch type go to columns 43,
                    ' 48, 50 and 51.
                    flexSelect.SetData(c, 43, gdbRD("BikouNote").ToString)
                    flexSelect.SetData(c, 48, gdbRD("HinAutoFlg").ToString)

                    flexSelect.SetData(c, 50, gdbRD("SelectNotch").ToString)
                    flexSelect.SetData(c, 51, gdbRD("NotchType").ToString)
                    On Error GoTo 0

                    ' i counts this room's records, and c moves to the row after the one just
                    ' filled.
                    i = i + 1
                    c = c + 1

                End While

                ' The i rows of this room are made mergeable, together with columns 0 to 2, so the
                ' label, floor and name can span the room's rows.
                flexSelect.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
                If i > 0 Then
                    For c0 = c - i To c - 1
                        flexSelect.Rows(c0).AllowMerging = True
                    Next

                    For c0 = 0 To 2
                        flexSelect.Cols(c0).AllowMerging = True
                    Next
                End If
            End If

            ' Closed on every branch, before the next room's query reuses gdbRD.
            gdbRD.Close()

        Next r1
        ' After all rooms are expanded, merging is limited to columns flagged mergeable, and
        ' columns 0 and 1 are flagged.
        flexSelect.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictCols
        flexSelect.Cols(1).AllowMerging = True
        flexSelect.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictCols
        flexSelect.Cols(0).AllowMerging = True

        ' Parts pass over every row. A row with a sub index in column 41 gets only the parts of
        ' that sub-unit, while a blank column 41 matches every part of the room.
        For c = 3 To flexSelect.Rows.Count - 1
            If Trim(flexSelect.GetData(c, 41)) <> "" Then
                gcmd.CommandText = "select * from tblBuzai  WHERE RoomID=" & CLngSafty(flexSelect.GetData(c, 10)) & " AND RoomIDSub=" & CLngSafty(flexSelect.GetData(c, 41)) & " AND KikiType=0 order by RoomID,RoomIDSub,Syu"
            Else
                gcmd.CommandText = "select * from tblBuzai  WHERE RoomID=" & CLngSafty(flexSelect.GetData(c, 10)) & " AND KikiType=0 order by RoomID,RoomIDSub,Syu"
            End If

            ' i is reset here but is not used by this pass; the flexOther section counts with it
            ' again from zero.
            i = 0
            gdbRD = gcmd.ExecuteReader
            ' With no parts, both part slots, their prices and the columns 56 and 57 are cleared.
            If gdbRD.HasRows = False Then
                flexSelect.SetData(c, 26, "")
                flexSelect.SetData(c, 25, "")
                flexSelect.SetData(c, 27, 0)
                flexSelect.SetData(c, 30, "")
                flexSelect.SetData(c, 29, "")
                flexSelect.SetData(c, 31, 0)

                flexSelect.SetData(c, 38, 0) '単価

                '2段開き防止用
                flexSelect.SetData(c, 56, 0)
                flexSelect.SetData(c, 57, 0)

            Else
                ' Errors are ignored while reading, so a bad field leaves its cell as it was.
                ' Records are ordered by Syu, so when several match, the last one of each Syu
                ' wins.
                On Error Resume Next
                While gdbRD.Read
                    ' Syu 1 fills the first part slot: name, code, count and price in columns 25
                    ' to 27 and 38, with Out_Flg in column 56.
                    If gdbRD("Syu").ToString = 1 Then
                        flexSelect.SetData(c, 26, gdbRD("HinbanB").ToString)
                        flexSelect.SetData(c, 25, gdbRD("HinName").ToString)
                        flexSelect.SetData(c, 27, gdbRD("Daisu"))

                        flexSelect.SetData(c, 38, gdbRD("Tanka")) '単価

                        s4 = gdbRD("Out_Flg").ToString
                        flexSelect.Item(c, 56) = CIntSafty(s4)

                        s4 = gdbRD("Out_Flg").ToString
                        If CIntSafty(s4) = 1 Then
                        Else
                            ' When Out_Flg is not 1 and the stored count is 0, the flag becomes 1
                            ' and the count is copied from the equipment count in column 24.
                            ' Example: count 0 and column 24 = 2 give column 27 = 2 and column 56
                            ' = 1.
                            If gdbRD("Daisu") = 0 Then
                                flexSelect.Item(c, 56) = 1
                                flexSelect.Item(c, 27) = flexSelect.Item(c, 24)
                            End If
                        End If
                    End If

                    ' Syu 2 fills the second slot the same way, using columns 29 to 31, 39 and 57.
                    If gdbRD("Syu").ToString = 2 Then
                        flexSelect.SetData(c, 30, gdbRD("HinbanB").ToString)
                        flexSelect.SetData(c, 29, gdbRD("HinName").ToString)
                        flexSelect.SetData(c, 31, gdbRD("Daisu"))

                        flexSelect.SetData(c, 39, gdbRD("Tanka")) '単価

                        s4 = gdbRD("Out_Flg").ToString
                        flexSelect.Item(c, 57) = CIntSafty(s4)
                        s4 = gdbRD("Out_Flg").ToString
                        If CIntSafty(s4) = 1 Then
                        Else
                            If gdbRD("Daisu") = 0 Then
                                flexSelect.Item(c, 57) = 1
                                flexSelect.Item(c, 31) = flexSelect.Item(c, 24)
                            End If
                        End If
                    End If

                    ' Syu 11 stores only a product code, in column 54.
                    If gdbRD("Syu").ToString = 11 Then
                        flexSelect.SetData(c, 54, gdbRD("HinbanB").ToString)
                    End If

                End While
                On Error GoTo 0

            End If
            gdbRD.Close()
        Next
        ' For products where IsSizen_Ten returns 1, a blank column 54 is filled from
        ' getLVHinban_INI. A blank result leaves the cell empty.
        For r1 = 3 To flexSelect.Rows.Count - 1
            If IsSizen_Ten(GetKikiFlg_N(flexSelect.Item(r1, 23))) = 1 Then
                If Trim(flexSelect.Item(r1, 54)) = "" Then
                    Dim strLVHinban As String = ""
                    strLVHinban = basSetData.getLVHinban_INI(CStr(flexSelect.Item(r1, 23)))
                    If Trim(strLVHinban) <> "" Then
                        flexSelect.Item(r1, 54) = strLVHinban
                    End If
                End If
            End If
        Next
        i = 0
        ' Type-6 rooms flagged KikiType_0 are picked up here as well, so they appear in both
        ' grids.
        gcmd.CommandText = "select * from tblRoom  WHERE KikiType_1=1 OR (KikiType_0=1 AND RoomTypeID=6) order by SeqNumber" '2011/04/07
        gdbRD = gcmd.ExecuteReader()
        While gdbRD.Read()
            ' Column 2 text depends on the room: a RoomBlockID 12 supply room gets the range-hood
            ' label, and a type-6 KikiType_0 room gets the supply label. Thirteen tabs after the
            ' label place RoomID in column 15, which the later passes query by.
            If gdbRD("RoomBlockID") = 12 And gdbRD("RoomType") = "居室(給気)" Then
                frmMain.flexOther.AddItem(gdbRD("FloorNew").ToString & vbTab & gdbRD("RoomName").ToString & vbTab & "レンジ(排気)" & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & gdbRD("RoomID").ToString, frmMain.flexOther.Rows.Count - 1)
            ElseIf gdbRD("RoomTypeID") = 6 And gdbRD("KikiType_0") = 1 Then '**居室機器設定
                frmMain.flexOther.AddItem(gdbRD("FloorNew").ToString & vbTab & gdbRD("RoomName").ToString & vbTab & "居室(給気)" & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & gdbRD("RoomID").ToString, frmMain.flexOther.Rows.Count - 1)
            Else
                frmMain.flexOther.AddItem(gdbRD("FloorNew").ToString & vbTab & gdbRD("RoomName").ToString & vbTab & gdbRD("RoomType").ToString & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & gdbRD("RoomID").ToString, frmMain.flexOther.Rows.Count - 1)
            End If
            ' i counts every row added to flexOther. If it is still 0 at the end, the grid is cut
            ' back to row 0.
            i = i + 1

            ' Column 25 is the room kind, set to 1 for the type-6 case, whose column 24 sub index
            ' is also set to 0. Column 26 is ApplyKbn and column 27 is FloorID.
            If gdbRD("RoomTypeID") = 6 And gdbRD("KikiType_0") = 1 Then '**居室機器設定
                frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 25) = 1
                frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 24) = 0
            Else
                frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 25) = gdbRD("RoomTypeID")
            End If
            frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 26) = gdbRD("ApplyKbn")

            frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 27) = gdbRD("FloorID")

            ' Required volume = capacity × ventilation. For example, 50 × 0.5 is stored as 25.00.
            dblQ = gdbRD("RoomCapacity") * gdbRD("Ventilation")
            frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 28) = Format(dblQ, "0.00")

            id = 0
            ' A type-6 room flagged KikiType_1 gets a second supply row with sub index 1. id is
            ' set to 1 so the lookup below does not add sub 1 again.
            If gdbRD("RoomTypeID") = 6 And gdbRD("KikiType_1") = 1 Then
                frmMain.flexOther.AddItem(gdbRD("FloorNew").ToString & vbTab & gdbRD("RoomName").ToString & vbTab & "居室(給気)" & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & gdbRD("RoomID").ToString, frmMain.flexOther.Rows.Count - 1)
                frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 24) = 1
                i = i + 1
                frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 25) = 1
                frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 26) = gdbRD("ApplyKbn")

                frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 27) = gdbRD("FloorID")

                dblQ = gdbRD("RoomCapacity") * gdbRD("Ventilation")

                frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 28) = Format(dblQ, "0.00")

                frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 24) = 1
                id = 1
            End If

            ' One extra row is added per KikiType 1 equipment record with RoomIDSub > 0. This
            ' needs its own command because gdbRD is still reading tblRoom.
            cmdSub = New System.Data.OleDb.OleDbCommand
            cmdSub.Connection = gcnDatabase
            cmdSub.CommandText = "select * from tblHinban  WHERE RoomID=" & CLngSafty(gdbRD("RoomID").ToString) & " AND KikiType=1 AND RoomIDSub>0 order by RoomID,RoomIDSub"
            rs = cmdSub.ExecuteReader()
            If rs.HasRows = False Then
            Else
                While rs.Read()
                    ' With id = 1, only subs above 1 are added. Example: subs 1, 2 and 3 add rows
                    ' for 2 and 3.
                    If id = 0 Or (id = 1 And rs("RoomIDSub") > 1) Then
                        frmMain.flexOther.AddItem(gdbRD("FloorNew").ToString & vbTab & gdbRD("RoomName").ToString & vbTab & gdbRD("RoomType").ToString & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & gdbRD("RoomID").ToString, frmMain.flexOther.Rows.Count - 1)
                        i = i + 1
                        frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 25) = 1
                        frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 26) = gdbRD("ApplyKbn")

                        frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 27) = gdbRD("FloorID")
                        dblQ = gdbRD("RoomCapacity") * gdbRD("Ventilation")

                        frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 28) = Format(dblQ, "0.00")

                        frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 24) = rs("RoomIDSub")
                        frmMain.flexOther.Item(frmMain.flexOther.Rows.Count - 2, 24) = rs("RoomIDSub")
                    End If
                End While
            End If
            ' Closed on each room so the next room's lookup can reuse cmdSub's reader variable.
            rs.Close()

        End While
        gdbRD.Close()

        ' Equipment pass for flexOther. c is the row cursor as in the first grid, and r2+50 only
        ' bounds the passes.
        c = 1
        r2 = frmMain.flexOther.Rows.Count - 1
        lRoomCount = r2 + 50

        For r1 = 1 To lRoomCount
            m_Cnt = 0
            ' A zero or blank RoomID in column 15 ends the pass; the blank sentinel row gives
            ' exactly that.
            s4 = frmMain.flexOther.GetData(c, 15)
            If CLngSafty(s4) = 0 Then Exit For

            gcmd.CommandText = "select * from tblHinban  WHERE RoomID=" & CLngSafty(frmMain.flexOther.GetData(c, 15)) & " AND RoomIDSub=" & CLngSafty(frmMain.flexOther.GetData(c, 24)) & " AND KikiType=1 order by RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader

            ' With no equipment, the product, count, price and flag cells are cleared. A sub index
            ' of 1 is kept, and any other value is reset to 0.
            If gdbRD.HasRows = False Then
                frmMain.flexOther.Item(c, 6) = ""
                frmMain.flexOther.Item(c, 5) = ""
                frmMain.flexOther.Item(c, 7) = 0
                frmMain.flexOther.Item(c, 16) = 0
                frmMain.flexOther.Item(c, 19) = 0
                If frmMain.flexOther.Item(c, 24) <> 1 Then frmMain.flexOther.Item(c, 24) = 0
                c = c + 1
            Else
                On Error Resume Next
                ' Read errors are ignored until the handler is reset inside the loop.
                While gdbRD.Read
                    ' Each extra record inserts a row that copies columns 0 to 3 and the RoomID in
                    ' column 15. The row is tinted deep sky blue over columns 5 to 14, and the
                    ' room's first row turns blue when the second record arrives.
                    If m_Cnt > 0 Then
                        frmMain.flexOther.Rows.Insert(c)
                        For c2 = 0 To 3
                            frmMain.flexOther.SetData(c, c2, frmMain.flexOther.GetData(c - 1, c2))
                        Next c2
                        frmMain.flexOther.SetData(c, 15, frmMain.flexOther.GetData(c - 1, 15))
                        ' A temporary sub index; the stored RoomIDSub replaces it a few lines
                        ' below.
                        frmMain.flexOther.SetData(c, 24, m_Cnt)

                        Dim oRange As C1.Win.C1FlexGrid.CellRange
                        Dim oStyle As C1.Win.C1FlexGrid.CellStyle
                        oStyle = frmMain.flexOther.Styles.Add("DeepSkyBlue")
                        oStyle.ForeColor = Color.DeepSkyBlue
                        oRange = frmMain.flexOther.GetCellRange(c, 5, c, 14)

                        oRange.Style = oStyle

                        If m_Cnt = 1 Then
                            Dim oRange2 As C1.Win.C1FlexGrid.CellRange
                            Dim oStyle2 As C1.Win.C1FlexGrid.CellStyle
                            oStyle2 = frmMain.flexOther.Styles.Add("Blue")
                            oStyle2.ForeColor = Color.Blue
                            oRange2 = frmMain.flexOther.GetCellRange(c - 1, 5, c - 1, 14)
                            oRange2.Style = oStyle2
                        End If

                    End If
                    ' "#" again means no product, so columns 5 and 6 stay blank.
                    If gdbRD("Hinban").ToString = "#" Then
                        frmMain.flexOther.Item(c, 6) = ""
                        frmMain.flexOther.Item(c, 5) = ""
                    Else
                        frmMain.flexOther.Item(c, 6) = gdbRD("Hinban").ToString
                        frmMain.flexOther.Item(c, 5) = gdbRD("HinName").ToString
                    End If

                    frmMain.flexOther.Item(c, 7) = gdbRD("Daisu")

                    frmMain.flexOther.Item(c, 16) = gdbRD("Tanka")

                    frmMain.flexOther.Item(c, 19) = gdbRD("KikiFlg")
                    ' Column 24 ends up with the record's real RoomIDSub, which the parts and duct
                    ' queries below filter on.
                    frmMain.flexOther.Item(c, 24) = gdbRD("RoomIDSub")


                    frmMain.flexOther.Item(c, 23) = gdbRD("DuctSw2")


                    ' Same rule as in the first grid: a code whose AnsiLenB gives 7 is stored
                    ' times ten in column 23.
                    If AnsiLenB(gdbRD("DuctSw2").ToString) = 7 Then
                        frmMain.flexOther.Item(c, 23) = gdbRD("DuctSw2") * 10
                    End If

                    frmMain.flexOther.Item(c, 29) = gdbRD("HinAutoFlg")

                    On Error GoTo 0

                    m_Cnt = m_Cnt + 1
                    c = c + 1

                End While

                ' The room's rows become mergeable, but only column 1 is flagged here.
                frmMain.flexOther.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
                If m_Cnt > 0 Then
                    Dim LMCnt1 As Short
                    Dim LMCnt2 As Short
                    For LMCnt1 = c - m_Cnt To c - 1
                        frmMain.flexOther.Rows(LMCnt1).AllowMerging = True
                    Next

                    For LMCnt2 = 1 To 1
                        frmMain.flexOther.Cols(LMCnt2).AllowMerging = True
                    Next LMCnt2
                End If
            End If

            gdbRD.Close()
        Next r1
        ' Parts for each flexOther row, matched on RoomID and sub index.
        For r1 = 1 To frmMain.flexOther.Rows.Count - 1
            gcmd.CommandText = "select * from tblBuzai  WHERE RoomID=" & CLngSafty(frmMain.flexOther.Item(r1, 15)) & " AND RoomIDSub=" & CLngSafty(frmMain.flexOther.Item(r1, 24)) & " AND KikiType=1 order by RoomID,Syu"

            gdbRD = gcmd.ExecuteReader

            If gdbRD.HasRows = False Then
                frmMain.flexOther.Item(r1, 9) = ""
                frmMain.flexOther.Item(r1, 8) = ""
                frmMain.flexOther.Item(r1, 10) = 0
                frmMain.flexOther.Item(r1, 13) = ""
                frmMain.flexOther.Item(r1, 12) = ""
                frmMain.flexOther.Item(r1, 14) = 0
                frmMain.flexOther.Item(r1, 17) = 0
                frmMain.flexOther.Item(r1, 18) = 0
                frmMain.flexOther.Item(r1, 34) = 0
                frmMain.flexOther.Item(r1, 35) = 0

            Else
                On Error Resume Next
                While gdbRD.Read

                    ' Rows without a product (blank or "#") take nothing from the records, so
                    ' their part cells keep whatever they held.
                    If Trim(frmMain.flexOther.Item(r1, 6)) = "" Or frmMain.flexOther.Item(r1, 6) = "#" Then
                        Debug.Print(gdbRD("HinbanB").ToString)
                    Else
                        If gdbRD("Syu").ToString = 1 Then
                            frmMain.flexOther.Item(r1, 9) = gdbRD("HinbanB").ToString
                            frmMain.flexOther.Item(r1, 8) = gdbRD("HinName").ToString
                            frmMain.flexOther.Item(r1, 10) = gdbRD("Daisu")
                            frmMain.flexOther.Item(r1, 17) = gdbRD("Tanka")
                            s4 = gdbRD("Out_Flg").ToString
                            frmMain.flexOther.Item(r1, 34) = CIntSafty(s4)

                        End If
                        ' Syu 2 fills columns 12 to 14, its price in 18 and Out_Flg in 35, in the
                        ' same way Syu 1 fills columns 8 to 10, 17 and 34.
                        If gdbRD("Syu").ToString = 2 Then
                            frmMain.flexOther.Item(r1, 13) = gdbRD("HinbanB").ToString
                            frmMain.flexOther.Item(r1, 12) = gdbRD("HinName").ToString
                            frmMain.flexOther.Item(r1, 14) = gdbRD("Daisu")
                            frmMain.flexOther.Item(r1, 18) = gdbRD("Tanka")

                            s4 = gdbRD("Out_Flg").ToString
                            frmMain.flexOther.Item(r1, 35) = CIntSafty(s4)
                        End If
                        ' Syu 11 stores a product code in column 32 and its Out_Flg in column 35.
                        If gdbRD("Syu").ToString = 11 Then
                            frmMain.flexOther.Item(r1, 32) = gdbRD("HinbanB").ToString

                            s4 = gdbRD("Out_Flg").ToString
                            frmMain.flexOther.Item(r1, 35) = CIntSafty(s4)

                        End If

                    End If

                End While

                On Error GoTo 0

            End If

            gdbRD.Close()
        Next
        ' Same fill as for the first grid: for products where IsSizen_Ten returns 1, a blank
        ' column 32 gets the code from getLVHinban_INI.
        For r1 = 1 To frmMain.flexOther.Rows.Count - 1
            If IsSizen_Ten(GetKikiFlg_N(frmMain.flexOther.Item(r1, 6))) = 1 Then
                If Trim(frmMain.flexOther.Item(r1, 32)) = "" Then
                    Dim strLVHinban As String = ""
                    strLVHinban = basSetData.getLVHinban_INI(CStr(frmMain.flexOther.Item(r1, 6)))
                    If Trim(strLVHinban) <> "" Then
                        frmMain.flexOther.Item(r1, 32) = strLVHinban
                    End If
                End If
            End If
        Next
        ' Column 4 gets a duct mark. With several records the last one decides, and a code of
        ' "999" or a blank code clears the mark.
        For r1 = 1 To frmMain.flexOther.Rows.Count - 1
            gcmd.CommandText = "select * from tblDuctPipe  WHERE RoomID=" & CLngSafty(frmMain.flexOther.GetData(r1, 15)) & " AND RoomIDSub=" & CLngSafty(frmMain.flexOther.GetData(r1, 24)) & " AND KikiType=1 order by RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
                frmMain.flexOther.Item(r1, 4) = ""
            Else
                While gdbRD.Read
                    If Trim(gdbRD("DuctCode").ToString) = "999" Then
                        frmMain.flexOther.Item(r1, 4) = ""
                    ElseIf Trim(gdbRD("DuctCode").ToString) = "" Then
                        frmMain.flexOther.Item(r1, 4) = ""
                    Else
                        frmMain.flexOther.Item(r1, 4) = "○"
                    End If
                End While
            End If
            gdbRD.Close()

        Next

        '2010/02/26 Default
        For r1 = 3 To frmMain.flexSelect.Rows.Count - 1
            If Trim(frmMain.flexSelect.Item(r1, 23)) <> "" Then
                '2010/06/09 必要室の単価／歩掛を読み込む
                s4 = Trim(frmMain.flexSelect.Item(r1, 23))
                ' The stored price in column 37 is replaced only when GetTanka returns a positive
                ' value that differs from it. Example: a stored 12000 with a lookup of 0 stays
                ' 12000. Columns 26 → 38 and 30 → 39 follow the same rule.
                s1 = GetTanka(s4)
                If s1 > 0 And s1 <> CLngSafty(frmMain.flexSelect.Item(r1, 37)) Then
                    frmMain.flexSelect.Item(r1, 37) = s1

                End If
            End If
            If Trim(frmMain.flexSelect.Item(r1, 26)) <> "" Then
                s4 = Trim(frmMain.flexSelect.Item(r1, 26))
                s1 = GetTanka(s4)
                If s1 > 0 And s1 <> CLngSafty(frmMain.flexSelect.Item(r1, 38)) Then
                    frmMain.flexSelect.Item(r1, 38) = s1
                End If
            End If
            If Trim(frmMain.flexSelect.Item(r1, 30)) <> "" Then
                s4 = Trim(frmMain.flexSelect.Item(r1, 30))
                s1 = GetTanka(s4)
                If s1 > 0 And s1 <> CLngSafty(frmMain.flexSelect.Item(r1, 39)) Then
                    frmMain.flexSelect.Item(r1, 39) = s1
                End If
            End If
        Next

        '2010/02/26 Default
        For r1 = 1 To frmMain.flexOther.Rows.Count - 1

            ' The same price refresh for flexOther: product columns 6, 9 and 13 feed price columns
            ' 16, 17 and 18.
            If Trim(frmMain.flexOther.Item(r1, 6)) <> "" Then
                '2010/06/09 必要室の単価／歩掛を読み込む
                s4 = Trim(frmMain.flexOther.Item(r1, 6))
                s1 = GetTanka(s4)
                If s1 > 0 And s1 <> CLngSafty(frmMain.flexOther.Item(r1, 16)) Then
                    frmMain.flexOther.Item(r1, 16) = s1
                End If
            End If
            If Trim(frmMain.flexOther.Item(r1, 9)) <> "" Then
                s4 = Trim(frmMain.flexOther.Item(r1, 9))
                s1 = GetTanka(s4)
                If s1 > 0 And s1 <> CLngSafty(frmMain.flexOther.Item(r1, 17)) Then
                    frmMain.flexOther.Item(r1, 17) = s1
                End If
            End If
            If Trim(frmMain.flexOther.Item(r1, 13)) <> "" Then
                s4 = Trim(frmMain.flexOther.Item(r1, 13))
                s1 = GetTanka(s4)
                If s1 > 0 And s1 <> CLngSafty(frmMain.flexOther.Item(r1, 18)) Then
                    frmMain.flexOther.Item(r1, 18) = s1
                End If
            End If
        Next
        'Select風量オーバー時の色付け
        CalcEffect()

        ' Drops the blank sentinel row that has been kept at the end since the start.
        If frmMain.flexSelect.Rows.Count > 3 Then frmMain.flexSelect.Rows.Count = frmMain.flexSelect.Rows.Count - 1

        On Error Resume Next
        ' Selects the first data row across all columns. Errors are ignored because, with no rooms
        ' loaded, row 3 no longer exists once the sentinel is removed.
        frmMain.flexSelect.Row = 3 : frmMain.flexSelect.RowSel = 3
        frmMain.flexSelect.Col = 0 : frmMain.flexSelect.ColSel = frmMain.flexSelect.Cols.Count - 1
        On Error GoTo 0

        ' Removes the sentinel of flexOther and selects its row 1 the same way.
        If frmMain.flexOther.Rows.Count > 2 Then
            frmMain.flexOther.Rows.Count = frmMain.flexOther.Rows.Count - 1
        End If
        On Error Resume Next
        frmMain.flexOther.Row = 1 : frmMain.flexOther.RowSel = 1
        frmMain.flexOther.Col = 0 : frmMain.flexOther.ColSel = frmMain.flexOther.Cols.Count - 1
        On Error GoTo 0
        ' When no row was added to flexOther, the grid is cut back to its first row only.
        If i = 0 Then
            frmMain.flexOther.Rows.Count = 1
        End If


    End Sub

End Module
