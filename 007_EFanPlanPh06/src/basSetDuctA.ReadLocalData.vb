' Fills a FlexGrid with one row per tblLocalKanki record, copying its key and ventilation values
' plus up to five linked ID/IDSub/HoodID triplets. A triplet is kept only if its ID is found in
' column 1 of frmMain.flexRoomK. Kept triplets are packed to the front of columns 6 to 20, and any
' slots left over stay zero. The shared command gcmd and reader gdbRD carry the query, and the
' reader is closed on both the normal and the error path. Returns True once every record is
' loaded, or False after showing a message on any error.
Option Strict Off
Option Explicit On
Partial Module basSetDuctA

    '要素データのインポート
    Public Function ReadLocalData(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        ' Any runtime error jumps to error_Renamed, and the function then returns False because
        ' the return value is set to False before any work is done.
        On Error GoTo error_Renamed

        Dim i As Short

        ' Each array has six elements (0 to 5), but only indexes 0 to 4 are used, one per ID slot
        ' of a record.
        Dim intSvcID(5) As Short
        Dim intIDSub(5) As Short
        Dim intAHU(5) As Short
        Dim lngLocalKankiID As Short
        Dim lngHoodID As Short
        Dim intRow, intTan As Short
        Dim intRowCntr As Short
        Dim intCntr As Short

        lngLocalKankiID = 0
        lngHoodID = 0
        intRow = 0
        intTan = 0

        ReadLocalData = False

        ' Setting Rows.Count to 1 drops all earlier data rows and keeps only header row 0, so the
        ' first record lands in row 1, matching the starting value of intRowCntr.
        objTarget.Rows.Count = 1
        intRowCntr = 1

        ' The ORDER BY clause fixes the grid's row order: by HontID, then RASA, then TanNo.
        gcmd.CommandText = "select * from tblLocalKanki ORDER BY HontID,RASA,TanNo"
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read

            ' The new row's index always equals intRowCntr, because the row count and the counter
            ' both rise by one per record.
            objTarget.Rows.Add()

            'NO,RASA,単位換気量を設定
            objTarget.Item(intRowCntr, 0) = CLngSafty(gdbRD.Item("HontID").ToString)
            objTarget.Item(intRowCntr, 1) = Trim(gdbRD.Item("RASA").ToString)
            objTarget.Item(intRowCntr, 2) = CLngSafty(gdbRD.Item("TanNo").ToString)
            objTarget.Item(intRowCntr, 3) = CLngSafty(gdbRD.Item("BuzaiID").ToString)
            objTarget.Item(intRowCntr, 4) = CSngSafty(gdbRD.Item("CalcQ1").ToString)
            objTarget.Item(intRowCntr, 5) = CSngSafty(gdbRD.Item("CalcQ1_Effect").ToString)

            ' The counter and the arrays are reset for every record so that slots accepted for the
            ' previous record cannot leak into this row's columns 6 to 20.
            intCntr = 0
            For i = 0 To 4
                intSvcID(i) = 0
                intIDSub(i) = 0
                intAHU(i) = 0
            Next

            ' This is the first of five identical slot blocks. A slot counts only if its ID is
            ' positive and FindRow locates it in column 1 of flexRoomK, searching from row 1 for a
            ' full match without wrapping.
            If CLngSafty(gdbRD.Item("ID").ToString) > 0 Then
                lngLocalKankiID = CLngSafty(gdbRD.Item("ID").ToString)
                lngHoodID = CLngSafty(gdbRD.Item("HoodID").ToString)
                intRow = frmMain.flexRoomK.FindRow(lngLocalKankiID, 1, 1, False, True, False)
                ' When a HoodID is given, the forward scan picks the first row at or after the
                ' ID's row whose HoodID column matches. If no row matches, intRow keeps the
                ' FindRow result, so the slot is still accepted.
                If lngHoodID > 0 And intRow <> -1 Then
                    For intTan = intRow To frmMain.flexRoomK.Rows.Count - 1 Step 1
                        If lngHoodID = CIntSafty(frmMain.flexRoomK.Item(intTan, flexRoomKIndex.HoodID)) Then
                            intRow = intTan
                            Exit For
                        End If
                    Next
                End If
                ' An accepted slot is stored at index intCntr, and intCntr then advances, so
                ' accepted slots fill the arrays from index 0 without gaps.
                If intRow <> -1 Then
                    intSvcID(intCntr) = CLngSafty(gdbRD.Item("ID").ToString)
                    intIDSub(intCntr) = CLngSafty(gdbRD.Item("IDSub").ToString)
                    intAHU(intCntr) = CLngSafty(gdbRD.Item("HoodID").ToString)
                    intCntr = intCntr + 1
                End If
            End If

            ' Second slot, using ID2, IDSub2 and HoodID2. If the first slot was rejected, this
            ' slot is stored at index 0.
            If CLngSafty(gdbRD.Item("ID2").ToString) > 0 Then
                lngLocalKankiID = CLngSafty(gdbRD.Item("ID2").ToString)
                lngHoodID = CLngSafty(gdbRD.Item("HoodID2").ToString)
                intRow = frmMain.flexRoomK.FindRow(lngLocalKankiID, 1, 1, False, True, False)
                If lngHoodID > 0 And intRow <> -1 Then
                    For intTan = intRow To frmMain.flexRoomK.Rows.Count - 1 Step 1
                        If lngHoodID = CIntSafty(frmMain.flexRoomK.Item(intTan, flexRoomKIndex.HoodID)) Then
                            intRow = intTan
                            Exit For
                        End If
                    Next
                End If
                If intRow <> -1 Then
                    intSvcID(intCntr) = CLngSafty(gdbRD.Item("ID2").ToString)
                    intIDSub(intCntr) = CLngSafty(gdbRD.Item("IDSub2").ToString)
                    intAHU(intCntr) = CLngSafty(gdbRD.Item("HoodID2").ToString)
                    intCntr = intCntr + 1
                End If
            End If

            ' Third slot, using ID3, IDSub3 and HoodID3, with the same lookup and packing.
            If CLngSafty(gdbRD.Item("ID3").ToString) > 0 Then
                lngLocalKankiID = CLngSafty(gdbRD.Item("ID3").ToString)
                lngHoodID = CLngSafty(gdbRD.Item("HoodID3").ToString)
                intRow = frmMain.flexRoomK.FindRow(lngLocalKankiID, 1, 1, False, True, False)
                If lngHoodID > 0 And intRow <> -1 Then
                    For intTan = intRow To frmMain.flexRoomK.Rows.Count - 1 Step 1
                        If lngHoodID = CIntSafty(frmMain.flexRoomK.Item(intTan, flexRoomKIndex.HoodID)) Then
                            intRow = intTan
                            Exit For
                        End If
                    Next
                End If
                If intRow <> -1 Then
                    intSvcID(intCntr) = CLngSafty(gdbRD.Item("ID3").ToString)
                    intIDSub(intCntr) = CLngSafty(gdbRD.Item("IDSub3").ToString)
                    intAHU(intCntr) = CLngSafty(gdbRD.Item("HoodID3").ToString)
                    intCntr = intCntr + 1
                End If
            End If

            ' Fourth slot, using ID4, IDSub4 and HoodID4.
            If CLngSafty(gdbRD.Item("ID4").ToString) > 0 Then
                lngLocalKankiID = CLngSafty(gdbRD.Item("ID4").ToString)
                lngHoodID = CLngSafty(gdbRD.Item("HoodID4").ToString)
                intRow = frmMain.flexRoomK.FindRow(lngLocalKankiID, 1, 1, False, True, False)
                If lngHoodID > 0 And intRow <> -1 Then
                    For intTan = intRow To frmMain.flexRoomK.Rows.Count - 1 Step 1
                        If lngHoodID = CIntSafty(frmMain.flexRoomK.Item(intTan, flexRoomKIndex.HoodID)) Then
                            intRow = intTan
                            Exit For
                        End If
                    Next
                End If
                If intRow <> -1 Then
                    intSvcID(intCntr) = CLngSafty(gdbRD.Item("ID4").ToString)
                    intIDSub(intCntr) = CLngSafty(gdbRD.Item("IDSub4").ToString)
                    intAHU(intCntr) = CLngSafty(gdbRD.Item("HoodID4").ToString)
                    intCntr = intCntr + 1
                End If
            End If

            ' Fifth slot, using ID5, IDSub5 and HoodID5. At most five slots can be accepted, so
            ' intCntr never passes 5.
            If CLngSafty(gdbRD.Item("ID5").ToString) > 0 Then
                lngLocalKankiID = CLngSafty(gdbRD.Item("ID5").ToString)
                lngHoodID = CLngSafty(gdbRD.Item("HoodID5").ToString)
                intRow = frmMain.flexRoomK.FindRow(lngLocalKankiID, 1, 1, False, True, False)
                If lngHoodID > 0 And intRow <> -1 Then
                    For intTan = intRow To frmMain.flexRoomK.Rows.Count - 1 Step 1
                        If lngHoodID = CIntSafty(frmMain.flexRoomK.Item(intTan, flexRoomKIndex.HoodID)) Then
                            intRow = intTan
                            Exit For
                        End If
                    Next
                End If
                If intRow <> -1 Then
                    intSvcID(intCntr) = CLngSafty(gdbRD.Item("ID5").ToString)
                    intIDSub(intCntr) = CLngSafty(gdbRD.Item("IDSub5").ToString)
                    intAHU(intCntr) = CLngSafty(gdbRD.Item("HoodID5").ToString)
                    intCntr = intCntr + 1
                End If
            End If

            ' Each array index maps to three columns starting at 6 + 3 × index. For example, if ID
            ' is 0, ID2 is 7 and found, and ID3 is 9 and not found, then columns 6 to 8 get ID2's
            ' triplet and columns 9 to 20 stay 0.
            intCntr = 0
            objTarget.Item(intRowCntr, 6) = intSvcID(intCntr)
            objTarget.Item(intRowCntr, 7) = intIDSub(intCntr)
            objTarget.Item(intRowCntr, 8) = intAHU(intCntr)
            intCntr = 1
            objTarget.Item(intRowCntr, 9) = intSvcID(intCntr)
            objTarget.Item(intRowCntr, 10) = intIDSub(intCntr)
            objTarget.Item(intRowCntr, 11) = intAHU(intCntr)
            intCntr = 2
            objTarget.Item(intRowCntr, 12) = intSvcID(intCntr)
            objTarget.Item(intRowCntr, 13) = intIDSub(intCntr)
            objTarget.Item(intRowCntr, 14) = intAHU(intCntr)
            intCntr = 3
            objTarget.Item(intRowCntr, 15) = intSvcID(intCntr)
            objTarget.Item(intRowCntr, 16) = intIDSub(intCntr)
            objTarget.Item(intRowCntr, 17) = intAHU(intCntr)
            intCntr = 4
            objTarget.Item(intRowCntr, 18) = intSvcID(intCntr)
            objTarget.Item(intRowCntr, 19) = intIDSub(intCntr)
            objTarget.Item(intRowCntr, 20) = intAHU(intCntr)


            ' Moves to the next grid row, which the next loop pass adds.
            intRowCntr = intRowCntr + 1

        Loop
        ' Closing the reader here happens only on the normal path. The handler below closes it
        ' when an error cuts the loop short.
        gdbRD.Close()

        ReadLocalData = True

        On Error GoTo 0

        Exit Function

error_Renamed:
        ' Rows added before the error stay in the grid. The reader is closed only if it exists and
        ' is still open.
        If Not gdbRD Is Nothing Then
            If Not gdbRD.IsClosed Then gdbRD.Close()
        End If
        ' Tells the user that the data import failed. The function returns False.
        MsgBox("データのインポートに失敗しました.")
    End Function

End Module
