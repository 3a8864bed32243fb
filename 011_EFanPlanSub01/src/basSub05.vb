' Loads every tblKanki record into the given C1FlexGrid, one grid row per record, then sets each
' "C04" row's Judge_Sw calculation flag and selects the first data row. ReadKankiData runs SQL
' through the shared gcmd and reads it with the shared gdbRD, so gcmd must already be usable when
' it is called. Every column passes through basCommon's CLngSafty, CIntSafty, CSngSafty or
' CDecSafty converters or through Trim before it is stored. The second pass reads only grid cells,
' after the reader is closed, so it sees the whole result set in query order.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Partial Module basSub05
    Public gintRoomIDMultiSW As Short '2011.1.13
    '室客配データの取込
    Public Sub ReadKankiData(ByRef flexRoomK As C1FlexGrid)
        Dim Row As Short
        Dim SQL As String
        Dim tr As Short

        ' Leaves only row 0, so data rows start at index 1, which the second pass and the final
        ' selection rely on.
        flexRoomK.Rows.Count = 1 '客内機データグリッドクリア

        ' The ORDER BY fixes grid row order, so one ID's IDSub rows sit together and a rerun gives
        ' the same row indexes.
        SQL = "select * from tblKanki ORDER BY RecNo,ID,IDSub"


        gcmd.CommandText = SQL

        ' gdbRD is shared, so it must be closed before the next reader is opened on the same
        ' command.
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read = True
            flexRoomK.Rows.Add()
            ' Row is a Short, so CShort throws once the grid passes 32767 rows.
            Row = CShort(flexRoomK.Rows.Count - 1)
            With flexRoomK
                ' The label uses ID only, so ID 12 gives "R12" on every IDSub row of that ID.
                .Item(Row, flexRoomKIndex.RowNo) = "R" & CStr(basCommon.CLngSafty(gdbRD.Item("ID").ToString))
                .Item(Row, flexRoomKIndex.ID) = basCommon.CLngSafty(gdbRD.Item("ID").ToString)
                .Item(Row, flexRoomKIndex.IDSub) = basCommon.CIntSafty(gdbRD.Item("IDSub").ToString) '2014.1.15
            End With

            flexRoomK.Item(Row, flexRoomKIndex.Floor) = Trim(gdbRD.Item("Floor").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.RoomName) = Trim(gdbRD.Item("RoomName").ToString)

            ' HoodNo is written only for a positive HoodID, e.g. "H3" for 3; a zero or non-numeric
            ' HoodID leaves the cell empty.
            If basCommon.CLngSafty(gdbRD.Item("HoodID").ToString) > 0 Then
                flexRoomK.Item(Row, flexRoomKIndex.HoodNo) = "H" & gdbRD.Item("HoodID").ToString
            End If
            flexRoomK.Item(Row, flexRoomKIndex.HoodName) = Trim(gdbRD.Item("HoodName").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.CalcCode) = Trim(gdbRD.Item("CalcCode").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.CalcCodeSub) = basCommon.CIntSafty(gdbRD.Item("CalcCodeSub").ToString) '2014.1.16
            flexRoomK.Item(Row, flexRoomKIndex.CalcName) = Trim(gdbRD.Item("CalcName").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.RoomArea) = basCommon.CSngSafty(gdbRD.Item("RoomArea").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.RoomHeight) = basCommon.CSngSafty(gdbRD.Item("RoomHeight").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.RoomCapacity) = basCommon.CDecSafty(gdbRD.Item("RoomCapacity").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.NeedQ) = basCommon.CDecSafty(gdbRD.Item("NeedQ").ToString)


            ' Only rows with a hood can get the reference-value label, and the second pass
            ' compares this exact string, so both literals must stay identical.
            If basCommon.CLngSafty(gdbRD.Item("HoodID").ToString) > 0 Then '2013.12.12
                If basCommon.CSngSafty(gdbRD.Item("In_15").ToString) > basCommon.CSngSafty(gdbRD.Item("In_16").ToString) Then '能力判定（参考値の場合1表示)
                    flexRoomK.Item(Row, flexRoomKIndex.ProperCapaStr) = "（参考値）"
                End If
            End If

            flexRoomK.Item(Row, flexRoomKIndex.RoomID) = basCommon.CLngSafty(gdbRD.Item("RoomID").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.FloorID) = basCommon.CLngSafty(gdbRD.Item("FloorID").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.HontID) = basCommon.CLngSafty(gdbRD.Item("HontID").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.BuzaiID) = basCommon.CLngSafty(gdbRD.Item("BuzaiID").ToString)

            flexRoomK.Item(Row, flexRoomKIndex.HoodID) = basCommon.CLngSafty(gdbRD.Item("HoodID").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.HoodIDSub) = basCommon.CLngSafty(gdbRD.Item("HoodIDSub").ToString) '2015.2.4
            flexRoomK.Item(Row, flexRoomKIndex.HoodCode) = basCommon.CLngSafty(gdbRD.Item("HoodCode").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.HoodArea) = basCommon.CSngSafty(gdbRD.Item("HoodArea").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.HoodV) = basCommon.CSngSafty(gdbRD.Item("HoodV").ToString)

            flexRoomK.Item(Row, flexRoomKIndex.ToolID) = basCommon.CLngSafty(gdbRD.Item("ToolID").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.ToolName) = Trim(gdbRD.Item("ToolName").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.CalcSelect) = basCommon.CIntSafty(gdbRD.Item("CalcSelect").ToString)

            ' The twenty In_ values are copied as Single; In_15 and In_16 are the ones the
            ' capacity check compares.
            flexRoomK.Item(Row, flexRoomKIndex.In_0) = basCommon.CSngSafty(gdbRD.Item("In_0").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_1) = basCommon.CSngSafty(gdbRD.Item("In_1").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_2) = basCommon.CSngSafty(gdbRD.Item("In_2").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_3) = basCommon.CSngSafty(gdbRD.Item("In_3").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_4) = basCommon.CSngSafty(gdbRD.Item("In_4").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_5) = basCommon.CSngSafty(gdbRD.Item("In_5").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_6) = basCommon.CSngSafty(gdbRD.Item("In_6").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_7) = basCommon.CSngSafty(gdbRD.Item("In_7").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_8) = basCommon.CSngSafty(gdbRD.Item("In_8").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_9) = basCommon.CSngSafty(gdbRD.Item("In_9").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_10) = basCommon.CSngSafty(gdbRD.Item("In_10").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_11) = basCommon.CSngSafty(gdbRD.Item("In_11").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_12) = basCommon.CSngSafty(gdbRD.Item("In_12").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_13) = basCommon.CSngSafty(gdbRD.Item("In_13").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_14) = basCommon.CSngSafty(gdbRD.Item("In_14").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_15) = basCommon.CSngSafty(gdbRD.Item("In_15").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_16) = basCommon.CSngSafty(gdbRD.Item("In_16").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_17) = basCommon.CSngSafty(gdbRD.Item("In_17").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_18) = basCommon.CSngSafty(gdbRD.Item("In_18").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.In_19) = basCommon.CSngSafty(gdbRD.Item("In_19").ToString)

            flexRoomK.Item(Row, flexRoomKIndex.RASA_Sw) = basCommon.CIntSafty(gdbRD.Item("RASA_Sw").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.KikiQ_Effect) = basCommon.CDecSafty(gdbRD.Item("KikiQ_Effect").ToString)
            flexRoomK.Item(Row, flexRoomKIndex.Judge_Sw) = basCommon.CIntSafty(gdbRD.Item("Judge_Sw").ToString)


        Loop
        ' Closing here frees gdbRD, and the loop below works from grid cells alone.
        gdbRD.Close()

        tr = 0
        '客内機の計算対象外室をセット
        For Row = 1 To flexRoomK.Rows.Count - 1
            If flexRoomK.Item(Row, flexRoomKIndex.CalcCode) = "C04" Then
                ' On a CalcCodeSub 0 row the In_15 to In_16 test decides alone: In_15 5 and In_16
                ' 3 turns a stored 9 into 1, while 3 and 5, or equal values, set 9.
                If basCommon.CIntSafty(flexRoomK.Item(Row, flexRoomKIndex.CalcCodeSub)) = 0 Then
                    tr = Row
                    If basCommon.CSngSafty(flexRoomK.Item(Row, flexRoomKIndex.In_15)) > basCommon.CSngSafty(flexRoomK.Item(Row, flexRoomKIndex.In_16)) Then
                        ' A Judge_Sw other than 9 is kept as stored, so a 0 stays 0; the cell is
                        ' compared with 9 through late binding under Option Strict Off.
                        If flexRoomK.Item(Row, flexRoomKIndex.Judge_Sw) = 9 Then flexRoomK.Item(Row, flexRoomKIndex.Judge_Sw) = 1
                    Else
                        flexRoomK.Item(Row, flexRoomKIndex.Judge_Sw) = 9
                    End If
                Else                            '2014.1.16
                    ' On a row with a nonzero CalcCodeSub, a label set in the read loop means
                    ' HoodID was positive and In_15 exceeded In_16, and the row is set to 9.
                    If flexRoomK.Item(Row, flexRoomKIndex.ProperCapaStr) = "（参考値）" Then '2013.12.2 能力判定で参考値なら計算対象外
                        flexRoomK.Item(Row, flexRoomKIndex.Judge_Sw) = 9
                    Else    '2013.2.24
                        ' Failing that, a positive HoodIDSub sets 9; otherwise a stored 9 goes
                        ' back to 1 and other values stay.
                        If basCommon.CLngSafty(flexRoomK.Item(Row, flexRoomKIndex.HoodIDSub)) > 0 Then '現在Ｌ33を主としてるので計算対象外にするもの
                            flexRoomK.Item(Row, flexRoomKIndex.Judge_Sw) = 9
                        Else
                            If flexRoomK.Item(Row, flexRoomKIndex.Judge_Sw) = 9 Then flexRoomK.Item(Row, flexRoomKIndex.Judge_Sw) = 1
                        End If
                    End If
                End If
            End If
        Next Row


        ' With no data rows the selection is skipped, since row 1 would not exist; otherwise the
        ' full width of row 1 is selected in RowRange mode.
        If flexRoomK.Rows.Count > 1 Then
            flexRoomK.Row = 1
            flexRoomK.RowSel = 1
            flexRoomK.Col = 1
            flexRoomK.ColSel = flexRoomK.Cols.Count - 1
            flexRoomK.SelectionMode = SelectionModeEnum.RowRange
        End If

    End Sub

End Module
