' Loads the tblKanki equipment records into a C1FlexGrid, writes the grid back to that table, and
' groups the grid visually by room ID. ReadKankiData adds one grid row per record in RecNo, ID,
' IDSub order, builds the display-only No, HoodNo and Bikou cells, then adjusts Judge_Sw on C04
' rows. UpdateKankiData empties the table and re-creates one record per grid row, storing the row
' position as RecNo so the next read restores the same order. SetDataSheetMergeRoomK acts on the
' grid's current rows, so it has effect only after the grid is filled. All three address grid
' columns through flexRoomKIndex values, and the two data procedures share the global gcmd command
' and gdbRD reader.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid


Module basSub05

	''' <summary>
	''' These Public module fields are global to the project; none of the three procedures in this
	''' module read or write them.
	''' </summary>
	Public mstrKanriNo As String '管理№
    Public mintMode As Short '移動モード　1：基システムへ　2：運転時間システムへ
	Public mintPlanNo As Short '計画№
    Public mlngID As Integer
    Public mlngHoodID As Integer

    Public mlngToolID As Integer
    Public mlngNowID As Integer
    Public mlngNowHoodID As Integer
    Public mlngNowHoodIDSub As Integer
    Public mlngNowToolID As Integer


    Public mintCalcMode As Short = 0
    Public mKankiCalcCode As String = ""
    Public mintHoodCalcMode As Short = 0
    Public mintToolCalcMode As Short = 0
    Public mHoodCode As String = ""       '20170530 フード記号追加
    Public mintTargetRow As Integer = 0     '目標行（計算済みに変えながらRow移動）


#Region " 機器リスト用 "
    ''' <summary>
    ''' Each member's value is used directly as a grid column index (No is 0, In_0 is 27, Judge_Sw
    ''' is 49), so inserting or reordering a member shifts every later column and must match the
    ''' grid's column layout.
    ''' </summary>
    Enum flexRoomKIndex
        No
        ID
        IDSub
        Floor
        RoomName
        HoodNo
        HoodName
        CalcCode

        CalcCodeSub
        CalcName
        RoomArea
        RoomHeight
        RoomCapacity
        NeedQ
        Bikou
        RoomID
        FloorID
        HontID
        BuzaiID
        HoodID
        HoodIDSub
        HoodCode
        HoodArea
        HoodV
        ToolID
        ToolName
        CalcSelect
        In_0 '0=要求風量
        In_1 '1=設定外部静圧
        In_2 '2=吸込側直管長さ
        In_3 '3=吸込側曲部長さ
        In_4 '4=排気側直管長さ
        In_5 '5=排気側曲部長さ
        In_6 '6=給気チャンバー静圧損失
        In_7 '7=排気チャンバー静圧損失
        In_8 '8=中間チャンバー静圧損失
        In_9 '9=付属装置単体圧損
        In_10 '10=付属装置外部機器圧損
        In_11 '11=Qmax_R+a
        In_12 '12=Pmax_r-(Pmax_f_v+Pmax_f_i_outlet＋Pmax_f_g)
        In_13 '13=Pmax_f-Pmax_f_v
        In_14 '14=Vmax-V
        In_15 '15=設定外部静圧（排気）
        In_16 '16=設定外部静圧（給気）
        In_17 '17=Pmax_R
        In_18 '18=Pmin_R
        In_19 '19=給気口側可変特性カーブ
        RASA_Sw
        KikiQ_Effect
        ''' <summary>
        ''' ReadKankiData switches this between 9 and 1 on C04 rows only; other values are kept as
        ''' loaded.
        ''' </summary>
        Judge_Sw
    End Enum
#End Region

#Region " フードリスト用 "
    ''' <summary>
    ''' Column indices for a hood list grid, also by position; the shared names do not share numbers
    ''' with flexRoomKIndex (In_0 is 19 here, 27 there).
    ''' </summary>
    Enum flexHoodIndex
        No
        HoodID
        HoodIDSub
        HoodName
        HoodName_S
        HoodCode
        HoodArea
        HoodV
        ToolNo
        ToolID
        ToolName
        GasName
        Q1 'Ｑ１
        Q2
        P3
        NeedQ_B
        NeedQ_C
        NeedQ_D
        CalcSelect
        In_0 '0=要求風量
        In_1 '1=設定外部静圧
        In_2 '2=吸込側直管長さ
        In_3 '3=吸込側曲部長さ
        In_4 '4=排気側直管長さ
        In_5 '5=排気側曲部長さ
        In_6 '6=給気チャンバー静圧損失
        In_7 '7=排気チャンバー静圧損失
        In_8 '8=中間チャンバー静圧損失
        In_9 '9=付属装置単体圧損
        In_10 '10=付属装置外部機器圧損
        In_11 '11=Qmax_R+a
        In_12 '12=Pmax_r-(Pmax_f_v+Pmax_f_i_outlet＋Pmax_f_g)
        In_13 '13=Pmax_f-Pmax_f_v
        In_14 '14=Vmax-V
        In_15 '15=設定外部静圧（排気）
        In_16 '16=設定外部静圧（給気）
        In_17 '17=Pmax_R
        In_18 '18=Pmin_R
        In_19 '19=給気口側可変特性カーブ
    End Enum
#End Region


    '==================================================================================
    '   機能    : RoomK 機器表
    '   Ｐａｒａｍ: なし
    '   機能説明: 
    '   戻り値  : なし
    '==================================================================================

    Public Sub ReadKankiData(ByRef flexRoomK As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim strValue As String
        Dim intRowCount As Short
        Dim i As Short

        ' Setting the count to 1 drops every data row but keeps row 0, the header, so each read
        ' rebuilds the list from scratch.
        flexRoomK.Rows.Count = 1
        ' RecNo comes first in the sort because UpdateKankiData stores each row's grid position
        ' there, which reproduces the saved row order.
        gcmd.CommandText = "select * from tblKanki ORDER BY RecNo,ID,IDSub"
        gdbRD = gcmd.ExecuteReader
        Do While gdbRD.Read
            flexRoomK.Rows.Add()
            intRowCount = flexRoomK.Rows.Count - 1
            ' No is display text built from ID and is never written back; it is rebuilt on every
            ' read.
            flexRoomK(intRowCount, flexRoomKIndex.No) = "R" & CLngSafty(gdbRD("ID").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.ID) = CLngSafty(gdbRD("ID").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.IDSub) = CIntSafty(gdbRD("IDSub").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.Floor) = Trim(gdbRD("Floor").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.RoomName) = Trim(gdbRD("RoomName").ToString)
            ' HoodNo stays empty when HoodID is 0 or not a number, so rows without a hood show no
            ' H label.
            strValue = gdbRD("HoodID").ToString : If CLngSafty(strValue) > 0 Then flexRoomK(intRowCount, flexRoomKIndex.HoodNo) = "H" & gdbRD("HoodID").ToString
            flexRoomK(intRowCount, flexRoomKIndex.HoodName) = Trim(gdbRD("HoodName").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.CalcCode) = Trim(gdbRD("CalcCode").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.CalcCodeSub) = CIntSafty(gdbRD("CalcCodeSub").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.CalcName) = Trim(gdbRD("CalcName").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.RoomArea) = CSngSafty(gdbRD("RoomArea").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.RoomHeight) = CSngSafty(gdbRD("RoomHeight").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.RoomCapacity) = CDecSafty(gdbRD("RoomCapacity").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.NeedQ) = CDecSafty(gdbRD("NeedQ").ToString)
            ' Bikou is also derived rather than stored: it is marked only for rows with a hood
            ' whose In_15 exceeds In_16, and the Judge_Sw pass below reads this mark.
            If CLngSafty(gdbRD("HoodID").ToString) > 0 Then
                If CSngSafty(gdbRD("In_15").ToString) > CSngSafty(gdbRD("In_16").ToString) Then
                    flexRoomK(intRowCount, flexRoomKIndex.Bikou) = "（参考値）"
                End If
            End If
            flexRoomK(intRowCount, flexRoomKIndex.RoomID) = CLngSafty(gdbRD("RoomID").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.FloorID) = CLngSafty(gdbRD("FloorID").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.HontID) = CLngSafty(gdbRD("HontID").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.BuzaiID) = CLngSafty(gdbRD("BuzaiID").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.HoodID) = CLngSafty(gdbRD("HoodID").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.HoodIDSub) = CLngSafty(gdbRD("HoodIDSub").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.HoodCode) = CLngSafty(gdbRD("HoodCode").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.HoodArea) = CSngSafty(gdbRD("HoodArea").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.HoodV) = CSngSafty(gdbRD("HoodV").ToString)

            flexRoomK(intRowCount, flexRoomKIndex.ToolID) = CLngSafty(gdbRD("ToolID").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.ToolName) = Trim(gdbRD("ToolName").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.CalcSelect) = CIntSafty(gdbRD("CalcSelect").ToString)

            flexRoomK(intRowCount, flexRoomKIndex.In_0) = CSngSafty(gdbRD("In_0").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_1) = CSngSafty(gdbRD("In_1").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_2) = CSngSafty(gdbRD("In_2").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_3) = CSngSafty(gdbRD("In_3").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_4) = CSngSafty(gdbRD("In_4").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_5) = CSngSafty(gdbRD("In_5").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_6) = CSngSafty(gdbRD("In_6").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_7) = CSngSafty(gdbRD("In_7").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_8) = CSngSafty(gdbRD("In_8").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_9) = CSngSafty(gdbRD("In_9").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_10) = CSngSafty(gdbRD("In_10").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_11) = CSngSafty(gdbRD("In_11").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_12) = CSngSafty(gdbRD("In_12").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_13) = CSngSafty(gdbRD("In_13").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_14) = CSngSafty(gdbRD("In_14").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_15) = CSngSafty(gdbRD("In_15").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_16) = CSngSafty(gdbRD("In_16").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_17) = CSngSafty(gdbRD("In_17").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_18) = CSngSafty(gdbRD("In_18").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.In_19) = CSngSafty(gdbRD("In_19").ToString)

            flexRoomK(intRowCount, flexRoomKIndex.RASA_Sw) = CIntSafty(gdbRD("RASA_Sw").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.KikiQ_Effect) = CDecSafty(gdbRD("KikiQ_Effect").ToString)
            flexRoomK(intRowCount, flexRoomKIndex.Judge_Sw) = CIntSafty(gdbRD("Judge_Sw").ToString)
        Loop
        ' The reader is closed before the grid pass and selection steps, so gcmd is free for other
        ' statements once this returns.
        gdbRD.Close()

        Dim clmn As Short
        '吸込　０の場合排気ファンを表示
        For i = 1 To flexRoomK.Rows.Count - 1
            ' Only C04 rows are touched; for every other calculation code Judge_Sw keeps the value
            ' read from the table.
            If flexRoomK(i, flexRoomKIndex.CalcCode) = "C04" Then
                clmn = CIntSafty(flexRoomK(i, flexRoomKIndex.CalcCodeSub))
                ' For CalcCodeSub 0, In_15 of 120 against In_16 of 80 turns a Judge_Sw of 9 into
                ' 1, while equal values, or In_15 below In_16, force it to 9.
                If clmn = 0 Then
                    intRowCount = i
                    If CSngSafty(flexRoomK(i, flexRoomKIndex.In_15)) > CSngSafty(flexRoomK(i, flexRoomKIndex.In_16)) Then
                        If flexRoomK(i, flexRoomKIndex.Judge_Sw) = 9 Then flexRoomK(i, flexRoomKIndex.Judge_Sw) = 1
                    Else
                        flexRoomK(i, flexRoomKIndex.Judge_Sw) = 9
                    End If
                Else
                    ' For other CalcCodeSub values, rows marked as reference values or holding a
                    ' sub hood (HoodIDSub > 0) are forced to 9; any other row with 9 is set to 1.
                    If flexRoomK(i, flexRoomKIndex.Bikou) = "（参考値）" Then
                        flexRoomK(i, flexRoomKIndex.Judge_Sw) = 9
                    Else
                        If CLngSafty(flexRoomK(i, flexRoomKIndex.HoodIDSub)) > 0 Then
                            flexRoomK(i, flexRoomKIndex.Judge_Sw) = 9
                        Else
                            If flexRoomK(i, flexRoomKIndex.Judge_Sw) = 9 Then flexRoomK(i, flexRoomKIndex.Judge_Sw) = 1
                        End If
                    End If
                End If
            End If
        Next

        '行を選択する
        If flexRoomK.Rows.Count > 1 Then
            ' The first data row is selected across all columns from 1 to the last in row-range
            ' mode; with no data rows the selection is left as it was.
            flexRoomK.Row = 1
            flexRoomK.RowSel = 1
            flexRoomK.Col = 1
            flexRoomK.ColSel = flexRoomK.Cols.Count - 1
            flexRoomK.SelectionMode = SelectionModeEnum.RowRange
        End If

    End Sub

    '在庫機器マスタ
    Public Sub UpdateKankiData(ByRef flexRoomK As C1FlexGrid)
        Dim i As Short

        Dim lngID, lngIDSub As Integer
        Dim lngNowID, lngNowIDSub As Integer

        ' The whole table is cleared and then rebuilt from the grid, so rows removed from the grid
        ' disappear and the table ends up matching the grid row for row.
        gcmd.CommandText = "DELETE FROM tblKanki"
        gcmd.ExecuteNonQuery()

        lngNowID = 0
        lngNowIDSub = 0
        lngID = 0
        lngIDSub = 0

        Dim intYobiCount As Integer = 0     '未使用機器（予備機器）

        For i = 1 To flexRoomK.Rows.Count - 1
            ' IDs are read back as numbers; empty or non-numeric cells become whatever CIntSafty
            ' returns for them.
            lngNowID = CIntSafty(flexRoomK(i, flexRoomKIndex.ID))
            lngNowIDSub = CIntSafty(flexRoomK(i, flexRoomKIndex.IDSub))

            If Not lngNowID = lngID Then
                intYobiCount = 0
            Else
                intYobiCount += 0
            End If
            ' An IDSub of 0 is replaced by intYobiCount, which is reset to 0 whenever the ID
            ' differs from the previous row's ID.
            If lngNowIDSub = 0 Then lngNowIDSub = intYobiCount

            ' Each record is first inserted with only its key, then filled by the UPDATE below
            ' that finds it by the same ID and IDSub.
            gcmd.CommandText = "INSERT INTO tblKanki (ID,IDSub) values(" & lngNowID & "," & lngNowIDSub & " )"
            gcmd.ExecuteNonQuery()


            ' Clearing the parameters here ensures the UPDATE carries only this row's six text
            ' values.
            gcmd.Parameters.Clear()
            gcmd.CommandText = "Update tblKanki"
            gcmd.CommandText &= " Set ID=" & lngNowID
            gcmd.CommandText &= " , IDSub=" & lngNowIDSub
            ' The ? placeholders are bound in the order parameters are added, not by the names
            ' passed to AddWithValue, so Floor, RoomName, HoodName, CalcCode, CalcName and
            ' ToolName must stay in the same order as their placeholders.
            gcmd.CommandText &= " , Floor=?"
            gcmd.Parameters.AddWithValue("Floor", Trim(flexRoomK(i, flexRoomKIndex.Floor)))
            gcmd.CommandText &= " , RoomName=?"
            gcmd.Parameters.AddWithValue("RoomName", Trim(flexRoomK(i, flexRoomKIndex.RoomName)))
            gcmd.CommandText &= " , HoodName=?"
            gcmd.Parameters.AddWithValue("HoodName", Trim(flexRoomK(i, flexRoomKIndex.HoodName)))

            gcmd.CommandText &= " , CalcCode=?"
            gcmd.Parameters.AddWithValue("CalcCode", Trim(flexRoomK(i, flexRoomKIndex.CalcCode)))
            gcmd.CommandText &= " , CalcCodeSub=" & CIntSafty(flexRoomK(i, flexRoomKIndex.CalcCodeSub))
            gcmd.CommandText &= " , CalcName=?"
            gcmd.Parameters.AddWithValue("CalcName", Trim(flexRoomK(i, flexRoomKIndex.CalcName)))
            gcmd.CommandText &= " , RoomArea=" & CSngSafty(flexRoomK(i, flexRoomKIndex.RoomArea))
            gcmd.CommandText &= " , RoomHeight=" & CSngSafty(flexRoomK(i, flexRoomKIndex.RoomHeight))
            gcmd.CommandText &= " , RoomCapacity=" & CSngSafty(flexRoomK(i, flexRoomKIndex.RoomCapacity))
            gcmd.CommandText &= " , NeedQ=" & CSngSafty(flexRoomK(i, flexRoomKIndex.NeedQ))

            gcmd.CommandText &= " , RoomID=" & CLngSafty(flexRoomK(i, flexRoomKIndex.RoomID))
            gcmd.CommandText &= " , FloorID=" & CLngSafty(flexRoomK(i, flexRoomKIndex.FloorID))
            gcmd.CommandText &= " , HontID=" & CLngSafty(flexRoomK(i, flexRoomKIndex.HontID))
            gcmd.CommandText &= " , BuzaiID=" & CLngSafty(flexRoomK(i, flexRoomKIndex.BuzaiID))
            gcmd.CommandText &= " , HoodID=" & CLngSafty(flexRoomK(i, flexRoomKIndex.HoodID))
            gcmd.CommandText &= " , HoodIDSub=" & CLngSafty(flexRoomK(i, flexRoomKIndex.HoodIDSub))
            gcmd.CommandText &= " , HoodCode=" & CLngSafty(flexRoomK(i, flexRoomKIndex.HoodCode))
            gcmd.CommandText &= " , HoodArea=" & CSngSafty(flexRoomK(i, flexRoomKIndex.HoodArea))
            gcmd.CommandText &= " , HoodV=" & CSngSafty(flexRoomK(i, flexRoomKIndex.HoodV))

            gcmd.CommandText &= " , ToolID=" & CLngSafty(flexRoomK(i, flexRoomKIndex.ToolID))
            gcmd.CommandText &= " , ToolName=?"
            gcmd.Parameters.AddWithValue("ToolName", Trim(flexRoomK(i, flexRoomKIndex.ToolName)))
            gcmd.CommandText &= " , CalcSelect=" & CLngSafty(flexRoomK(i, flexRoomKIndex.CalcSelect))

            gcmd.CommandText &= " , In_0=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_0))
            gcmd.CommandText &= " , In_1=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_1))
            gcmd.CommandText &= " , In_2=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_2))
            gcmd.CommandText &= " , In_3=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_3))
            gcmd.CommandText &= " , In_4=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_4))
            gcmd.CommandText &= " , In_5=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_5))
            gcmd.CommandText &= " , In_6=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_6))
            gcmd.CommandText &= " , In_7=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_7))
            gcmd.CommandText &= " , In_8=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_8))
            gcmd.CommandText &= " , In_9=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_9))
            gcmd.CommandText &= " , In_10=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_10))
            gcmd.CommandText &= " , In_11=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_11))
            gcmd.CommandText &= " , In_12=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_12))
            gcmd.CommandText &= " , In_13=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_13))
            gcmd.CommandText &= " , In_14=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_14))
            gcmd.CommandText &= " , In_15=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_15))
            gcmd.CommandText &= " , In_16=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_16))
            gcmd.CommandText &= " , In_17=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_17))
            gcmd.CommandText &= " , In_18=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_18))
            gcmd.CommandText &= " , In_19=" & CSngSafty(flexRoomK(i, flexRoomKIndex.In_19))

            ' RecNo is the grid row index, 1 for the first data row, which ReadKankiData sorts on
            ' first.
            gcmd.CommandText &= " , RecNo=" & i
            gcmd.CommandText &= " , RASA_Sw=" & CSngSafty(flexRoomK(i, flexRoomKIndex.RASA_Sw))
            gcmd.CommandText &= " , KikiQ_Effect=" & CSngSafty(flexRoomK(i, flexRoomKIndex.KikiQ_Effect))
            gcmd.CommandText &= " , Judge_Sw=" & CSngSafty(flexRoomK(i, flexRoomKIndex.Judge_Sw))

            ' Because the record is found only by ID and IDSub, each grid row needs a distinct
            ' pair for its values to land on its own record alone.
            gcmd.CommandText &= " WHERE ID=" & lngNowID
            gcmd.CommandText &= " AND IDSub=" & lngNowIDSub

            gcmd.ExecuteNonQuery()
            gcmd.Parameters.Clear()

            ' The last written ID is remembered so the next row can tell whether it starts a new
            ' ID.
            lngID = lngNowID : lngIDSub = lngNowIDSub
        Next
    End Sub

    '==================================================================================
    '   機能    : データシートのセルの結合
    '   Ｐａｒａｍ: なし
    '   機能説明: 
    '   戻り値  : なし
    '==================================================================================
    Public Sub SetDataSheetMergeRoomK(ByVal objTarget As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim rng As C1.Win.C1FlexGrid.CellRange
        Dim i As Short                  'ループカウンタ
        Dim fromRow As Short                '結合を開始する行
        Dim toRow As Short                  '結合を終了する行
        Dim lngNowID As Short                '現在の部屋ＩＤ
        Dim lngNextID As Short               '次の部屋ＩＤ

        fromRow = 0
        toRow = 0
        lngNowID = 0
        lngNextID = 0

        ' Custom merging merges only the ranges placed in MergedRanges, which are then cleared so
        ' merges from an earlier call do not remain.
        objTarget.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.None
        objTarget.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
        objTarget.MergedRanges.Clear()

        '一行目のみ
        lngNowID = 1                              '現在の部屋ＩＤ
        '二行目ならデータ取得
        If objTarget.Rows.Count > 1 Then
            With objTarget
                ' The first data row's ID seeds the comparison so row 1 does not count as an ID
                ' change; with no data rows the loop below does not run. IDs are held in Short, so
                ' they must fit in that range.
                lngNowID = CIntSafty(.Item(1, flexRoomKIndex.ID))
            End With
        End If

        Dim lngHoodID As Integer

        '２行目以降
        For i = 1 To objTarget.Rows.Count - 1

            With objTarget
                lngNextID = CIntSafty(.Item(i, flexRoomKIndex.ID))                      '次の部屋ＩＤ
            End With

            ' A change of ID closes the previous group. For IDs 5, 5, 7 in rows 1 to 3, row 3
            ' triggers the change and rows 1 to 2 are merged, and row 3 then starts the next
            ' group.
            If Not lngNowID = lngNextID Then

                ' fromRow is still 0 only for the first group, which always begins at row 1
                ' because row 0 is the header.
                If fromRow = 0 Then fromRow = 1
                toRow = i - 1
                ' A group of one row is not merged.
                If Not fromRow = toRow Then

                    ' Columns 0, 3, 4 and 9 are No, Floor, RoomName and CalcName, so these cells
                    ' span the room's rows while the hood and tool columns stay per row.
                    rng = objTarget.GetCellRange(fromRow, 0, toRow, 0)
                    objTarget.MergedRanges.Add(rng)
                    rng = objTarget.GetCellRange(fromRow, 3, toRow, 3)
                    objTarget.MergedRanges.Add(rng)
                    rng = objTarget.GetCellRange(fromRow, 4, toRow, 4)
                    objTarget.MergedRanges.Add(rng)
                    rng = objTarget.GetCellRange(fromRow, 9, toRow, 9)
                    objTarget.MergedRanges.Add(rng)
                End If
                fromRow = i
            End If

            lngNowID = lngNextID

        Next i

        '表示が２行以上なら最終行を判定しマージ処理
        If objTarget.Rows.Count > 2 Then

            ' After the loop, i equals Rows.Count, so toRow is the last data row and the final
            ' group, which no ID change closes, is merged here. In the 5, 5, 7 example it is row 3
            ' alone and is left unmerged.
            toRow = i - 1
            If fromRow = 0 Then fromRow = 1
            If Not fromRow = toRow Then

                rng = objTarget.GetCellRange(fromRow, 0, toRow, 0)
                objTarget.MergedRanges.Add(rng)
                rng = objTarget.GetCellRange(fromRow, 3, toRow, 3)
                objTarget.MergedRanges.Add(rng)
                rng = objTarget.GetCellRange(fromRow, 4, toRow, 4)
                objTarget.MergedRanges.Add(rng)
                rng = objTarget.GetCellRange(fromRow, 9, toRow, 9)
                objTarget.MergedRanges.Add(rng)

            End If
        End If

        ' Rows carrying a sub hood (HoodIDSub > 0) get a display height of 0; they stay in the
        ' grid, so UpdateKankiData still saves them.
        For i = 1 To objTarget.Rows.Count - 1

            With objTarget
                lngHoodID = CLngSafty(.Item(i, flexRoomKIndex.HoodIDSub))

                '計算選定がサブの場合非表示
                If lngHoodID > 0 Then
                    objTarget.Rows(i).HeightDisplay = 0
                End If
            End With
        Next

    End Sub

End Module
