' Loads and saves the room ventilation grid against table tblKanki, lays out that grid and a
' local-fan device grid with merged and hidden rows, fills the device grid from frmMain's grids,
' and judges each room's supplied airflow against its required airflow. ReadKankiData reads
' tblKanki ordered by RecNo. UpdateKankiData rewrites the whole table and stores each grid row
' number in RecNo, so a save followed by a load keeps the order shown. The room grid's columns
' follow flexRoomKIndex, and a Judge_Sw of 9 marks a row as excluded: ReadKankiData sets that mark
' and CalcLocalHantei skips and greys out such rows. Local_LocalLkiki fills the device grid in the
' column layout that SetDataSheetMergeLocalKiki later reads: RA or SA text in column 15, airflows
' in columns 7 and 8. gintRoomIDMultiSW is module-level state that CalcLocalHantei resets and
' raises.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports System.Math

Module basSub05
    ''' <summary>
    ''' Reset to 0 at the start of each CalcLocalHantei call. Set to 1 there as soon as any device
    ''' row fills its second, third, fourth or fifth room slot with an ID above 0. The flag is
    ''' raised before any room row is matched, so it turns on even when no room row matches that
    ''' slot.
    ''' </summary>
    Public gintRoomIDMultiSW As Short
    ''' <summary>
    ''' Column positions of the room ventilation grid, numbered from 0 without gaps. ID is 1,
    ''' RoomName 4, HoodName 6, NeedQ 13, HoodID 19, In_0 to In_19 are 27 to 46, and RASA_Sw,
    ''' KikiQ_Effect and Judge_Sw are 47, 48 and 49. CalcLocalHantei writes its verdict text into
    ''' column 50 by number, and Local_LocalLkiki reads columns 1, 4 and 6 by number. Adding or
    ''' moving a member would therefore put those literal numbers out of step with the enum.
    ''' </summary>
    Public Enum flexRoomKIndex
        No = 0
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
        In_0
        In_1
        In_2
        In_3
        In_4
        In_5
        In_6
        In_7
        In_8
        In_9
        In_10
        In_11
        In_12
        In_13
        In_14
        In_15
        In_16
        In_17
        In_18
        In_19
        ''' <summary>
        ''' For these three columns: a RASA_Sw of 1 makes CalcLocalHantei credit the device's SA
        ''' airflow, and any other value credits its RA airflow. KikiQ_Effect holds the airflow
        ''' summed over every matching device. Judge_Sw is 9 for rows that are excluded, and
        ''' CalcLocalHantei rewrites it to 0 for rows that meet NeedQ and 1 for rows that fall
        ''' short.
        ''' </summary>
        RASA_Sw '2014/12/17 Ph2
        KikiQ_Effect '2014/12/17 Ph2
        Judge_Sw '2014/12/17 Ph2
    End Enum

    ''' <summary>
    ''' Column positions of a hood grid, also numbered from 0 without gaps. Here In_0 to In_19 fall
    ''' on 19 to 38, not on 27 to 46 as in flexRoomKIndex, so an In_ member from one enum cannot
    ''' address the other grid.
    ''' </summary>
    Public Enum flexHoodIndex
        No = 0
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
        Q1
        Q2
        P3
        NeedQ_B
        NeedQ_C
        NeedQ_D
        CalcSelect
        In_0
        In_1
        In_2
        In_3
        In_4
        In_5
        In_6
        In_7
        In_8
        In_9
        In_10
        In_11
        In_12
        In_13
        In_14
        In_15
        In_16
        In_17
        In_18
        In_19
    End Enum

    Public Sub ReadKankiData(ByRef flexRoomK As C1.Win.C1FlexGrid.C1FlexGrid) 'constRoomId1ph2 Add
        Dim intRow As Short
        Dim strGyouNo As String
        Dim strRoomID As String
        Dim strHoodID As String
        Dim strIDSub As String
        Dim intNo As Short
        Dim sngU As Single
        Dim sngW As Single
        Dim sngLX As Single
        Dim sngLY As Single
        Dim sngDFH As Single
        Dim sngDFW As Single
        Dim sngCW As Single
        Dim sngDF As Single
        Dim sngDR As Single
        Dim decRoomCapacity As Decimal
        Dim decNeedQ As Decimal
        Dim strCalcCode As String
        Dim strCalcName As String
        Dim strToolID As String
        Dim strGasID As String
        Dim strTypeID As String
        Dim strVolID As String
        Dim strBupID As String
        Dim strBojiID As String
        Dim strKoshitsuKubun As String
        Dim strType As String
        Dim strHood As String
        Dim intSW As Short
        Dim strPrevRoomID As String
        Dim StrPrevID As String
        '2014/08/11 修正
        Dim StrPrevIDSub As String
        '2014/08/11 修正
        Dim strRoomName As String
        Dim strHoodName As String
        Dim strFloor As String
        Dim strBikou As String
        Dim intCopyIDSub As Short '2014/08/11 修正
        Dim intIDSub As Short '2014/08/11 修正
        Dim sngTemp As Single
        Dim sngRate As Single
        Dim strRDate As String
        Dim strReason As String
        Dim strSelect As String
        Dim blnJudge As Boolean

        ' Cuts the grid back to its header row, so each call replaces the rows shown instead of
        ' appending to them.
        flexRoomK.Rows.Count = 1

        ' Sorting by RecNo first restores the row order that UpdateKankiData saved, because it
        ' writes each row's grid position into RecNo. ID and IDSub only decide order between
        ' records that share a RecNo.
        gcmd.CommandText = "select * from tblKanki ORDER BY RecNo,ID,IDSub" 'ADD 2014/08/11

        ' The shared reader is read to the end and closed right after the loop, before the second
        ' pass works on the grid alone.
        gdbRD = gcmd.ExecuteReader

        Do Until gdbRD.Read = False

            ' Each record becomes one new bottom row, and intRow is that row's index in the grid.
            flexRoomK.Rows.Add()
            intRow = flexRoomK.Rows.Count - 1

            ' The No column shows "R" followed by the ID, so ID 12 becomes "R12". Rows sharing an
            ' ID get the same label, and SetDataSheetMergeRoomK merges those cells into one.
            flexRoomK.Item(intRow, flexRoomKIndex.No) = "R" & CStr(CLngSafty(gdbRD("ID").ToString))
            flexRoomK.Item(intRow, flexRoomKIndex.ID) = CLngSafty(gdbRD("ID").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.IDSub) = CIntSafty(gdbRD("IDSub").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.Floor) = Trim(gdbRD("Floor").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.RoomName) = Trim(gdbRD("RoomName").ToString)
            ' HoodNo is filled only for records with a hood, for example "H3" when HoodID is 3.
            ' Rows without a hood leave it empty.
            If CLngSafty(gdbRD("HoodID").ToString) > 0 Then
                flexRoomK.Item(intRow, flexRoomKIndex.HoodNo) = "H" & gdbRD("HoodID").ToString
            End If
            flexRoomK.Item(intRow, flexRoomKIndex.HoodName) = Trim(gdbRD("HoodName").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.CalcCode) = Trim(gdbRD("CalcCode").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.CalcCodeSub) = CIntSafty(gdbRD("CalcCodeSub").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.CalcName) = Trim(gdbRD("CalcName").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.RoomArea) = CSngSafty(gdbRD("RoomArea").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.RoomHeight) = CSngSafty(gdbRD("RoomHeight").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.RoomCapacity) = CDecSafty((gdbRD("RoomCapacity").ToString))
            flexRoomK.Item(intRow, flexRoomKIndex.NeedQ) = CDecSafty((gdbRD("NeedQ").ToString))
            ' Bikou gets （参考値） only on hood rows whose In_15 exceeds In_16, for example 120
            ' against 100. The second pass below uses this exact text to decide whether a non-head
            ' C04 row is excluded.
            If CLngSafty(gdbRD("HoodID").ToString) > 0 Then
                If CSngSafty(gdbRD("In_15").ToString) > CSngSafty(gdbRD("In_16").ToString) Then
                    flexRoomK.Item(intRow, flexRoomKIndex.Bikou) = "（参考値）"
                End If
            End If

            flexRoomK.Item(intRow, flexRoomKIndex.RoomID) = CLngSafty(gdbRD("RoomID").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.FloorID) = CLngSafty(gdbRD("FloorID").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.HontID) = CLngSafty(gdbRD("HontID").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.BuzaiID) = CLngSafty(gdbRD("BuzaiID").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.HoodID) = CLngSafty(gdbRD("HoodID").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.HoodIDSub) = CLngSafty(gdbRD("HoodIDSub").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.HoodCode) = CLngSafty(gdbRD("HoodCode").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.HoodArea) = CSngSafty(gdbRD("HoodArea").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.HoodV) = CSngSafty(gdbRD("HoodV").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.ToolID) = CLngSafty(gdbRD("ToolID").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.ToolName) = Trim(gdbRD("ToolName").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.CalcSelect) = CIntSafty(gdbRD("CalcSelect").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_0) = CSngSafty(gdbRD("In_0").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_1) = CSngSafty(gdbRD("In_1").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_2) = CSngSafty(gdbRD("In_2").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_3) = CSngSafty(gdbRD("In_3").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_4) = CSngSafty(gdbRD("In_4").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_5) = CSngSafty(gdbRD("In_5").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_6) = CSngSafty(gdbRD("In_6").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_7) = CSngSafty(gdbRD("In_7").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_8) = CSngSafty(gdbRD("In_8").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_9) = CSngSafty(gdbRD("In_9").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_10) = CSngSafty(gdbRD("In_10").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_11) = CSngSafty(gdbRD("In_11").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_12) = CSngSafty(gdbRD("In_12").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_13) = CSngSafty(gdbRD("In_13").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_14) = CSngSafty(gdbRD("In_14").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_15) = CSngSafty(gdbRD("In_15").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_16) = CSngSafty(gdbRD("In_16").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_17) = CSngSafty(gdbRD("In_17").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_18) = CSngSafty(gdbRD("In_18").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.In_19) = CSngSafty(gdbRD("In_19").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.RASA_Sw) = CIntSafty(gdbRD("RASA_Sw").ToString)
            flexRoomK.Item(intRow, flexRoomKIndex.KikiQ_Effect) = CDecSafty((gdbRD("KikiQ_Effect").ToString))
            flexRoomK.Item(intRow, flexRoomKIndex.Judge_Sw) = CIntSafty(gdbRD("Judge_Sw").ToString)

        Loop

        gdbRD.Close()

        Dim EndRow As Short

        ' Second pass over the filled grid. It recomputes Judge_Sw for rows with CalcCode C04
        ' only; rows with any other code keep the value read from the table. A 9 that no longer
        ' applies is turned into 1, so the row is judged again by CalcLocalHantei instead of
        ' staying greyed out.
        intCopyIDSub = 0
        EndRow = flexRoomK.Rows.Count - 1

        For intRow = 1 To EndRow
            If flexRoomK.Item(intRow, flexRoomKIndex.CalcCode) = "C04" Then
                ' A head row (CalcCodeSub 0) compares In_15 with In_16 directly. In_15 of 150
                ' against 100 keeps the row in the judgement, and a stored 9 becomes 1. In_15 of
                ' 80 against 100, or two equal values, marks the row with 9.
                If CIntSafty(flexRoomK.Item(intRow, flexRoomKIndex.CalcCodeSub)) = 0 Then
                    '2014/12/01 修正
                    intCopyIDSub = intRow
                    If CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_15)) > CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_16)) Then
                        If flexRoomK.Item(intRow, flexRoomKIndex.Judge_Sw) = 9 Then
                            flexRoomK.Item(intRow, flexRoomKIndex.Judge_Sw) = 1
                        End If
                    Else
                        flexRoomK.Item(intRow, flexRoomKIndex.Judge_Sw) = 9
                    End If
                Else
                    ' Other C04 rows are excluded when Bikou carries the （参考値） mark set above, or
                    ' when HoodIDSub is above 0; those are the same rows SetDataSheetMergeRoomK
                    ' hides. Any other such row with a stored 9 is brought back as 1.
                    If flexRoomK.Item(intRow, flexRoomKIndex.Bikou) = "（参考値）" Then
                        flexRoomK.Item(intRow, flexRoomKIndex.Judge_Sw) = 9
                    Else
                        If CLngSafty(flexRoomK.Item(intRow, flexRoomKIndex.HoodIDSub)) > 0 Then
                            flexRoomK.Item(intRow, flexRoomKIndex.Judge_Sw) = 9
                        Else
                            If flexRoomK.Item(intRow, flexRoomKIndex.Judge_Sw) = 9 Then
                                flexRoomK.Item(intRow, flexRoomKIndex.Judge_Sw) = 1
                            End If
                        End If
                    End If
                    '2014/12/01 修正

                End If
            End If
        Next

        ' With at least one data row, this places the selection on row 1 from column 1 across
        ' every column and switches to whole-row range selection. An empty grid is left without a
        ' selection.
        If flexRoomK.Rows.Count > 1 Then
            flexRoomK.Row = 1
            flexRoomK.RowSel = 1
            flexRoomK.Col = 1
            flexRoomK.ColSel = flexRoomK.Cols.Count - 1
            flexRoomK.SelectionMode = SelectionModeEnum.RowRange
        End If

    End Sub

    ''' <summary>
    ''' Rewrites tblKanki from the grid. For each data row it first inserts a record holding only ID
    ''' and IDSub, then updates that same record with every other column. The UPDATE finds the
    ''' record by ID and IDSub, so both statements must use the same pair; intIDSub is worked out
    ''' once per row before either statement is built.
    ''' </summary>
    Public Sub UpdateKankiData(ByRef flexRoomK As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim intRow As Short
        Dim intID As Integer
        Dim intIDSub As Integer
        Dim StrPrevID As Integer
        Dim StrPrevIDSub As Integer
        Dim intNewID As Integer
        Dim intNewIDSub As Integer

        ' The whole table is emptied first, so rows deleted from the grid also disappear from
        ' tblKanki.
        gcmd.CommandText = "DELETE FROM tblKanki"
        gcmd.ExecuteNonQuery()

        intID = 0
        intIDSub = 0
        StrPrevID = 0
        StrPrevIDSub = 0
        intNewIDSub = 0

        For intRow = 1 To flexRoomK.Rows.Count - 1
            intID = CIntSafty(flexRoomK.Item(intRow, flexRoomKIndex.ID))
            intIDSub = CIntSafty(flexRoomK.Item(intRow, flexRoomKIndex.IDSub))

            ' Running counter: it restarts at 0 whenever the ID differs from the previous row's ID
            ' and counts up otherwise. It is used only where the grid's IDSub is 0. For example,
            ' three consecutive rows with ID 4 and IDSub 0 are saved as 4/0, 4/1 and 4/2. A
            ' nonzero IDSub in the grid is written as it stands.
            If intID <> StrPrevID Then
                intNewIDSub = 0
            Else
                intNewIDSub = intNewIDSub + 1
            End If
            If intIDSub = 0 Then
                intIDSub = intNewIDSub
            End If

            ' The key values are placed straight into the SQL text as numbers. The UPDATE built
            ' next must match this pair exactly.
            gcmd.CommandText = "INSERT INTO tblKanki (ID,IDSub) values(" & intID & "," & intIDSub & " )"
            gcmd.ExecuteNonQuery()

            gcmd.CommandText = "Update tblKanki"
            gcmd.CommandText = gcmd.CommandText & " Set ID=" & intID
            gcmd.CommandText = gcmd.CommandText & " , IDSub=" & intIDSub
            ' Each text column is trimmed and every single quote is doubled, so the value stays
            ' one SQL string literal; a name A'B is written as 'A''B'. Numeric columns pass
            ' through the Safty converters and are appended without quotes.
            gcmd.CommandText = gcmd.CommandText & " , Floor='" & Replace(Trim(flexRoomK.Item(intRow, flexRoomKIndex.Floor)), "'", "''") & "'"
            gcmd.CommandText = gcmd.CommandText & " , RoomName='" & Replace(Trim(flexRoomK.Item(intRow, flexRoomKIndex.RoomName)), "'", "''") & "'"
            gcmd.CommandText = gcmd.CommandText & " , HoodName='" & Replace(Trim(flexRoomK.Item(intRow, flexRoomKIndex.HoodName)), "'", "''") & "'"
            gcmd.CommandText = gcmd.CommandText & " , CalcCode='" & Replace(Trim(flexRoomK.Item(intRow, flexRoomKIndex.CalcCode)), "'", "''") & "'"
            gcmd.CommandText = gcmd.CommandText & " , CalcCodeSub=" & CIntSafty(flexRoomK.Item(intRow, flexRoomKIndex.CalcCodeSub))
            gcmd.CommandText = gcmd.CommandText & " , CalcName='" & Replace(Trim(flexRoomK.Item(intRow, flexRoomKIndex.CalcName)), "'", "''") & "'"
            gcmd.CommandText = gcmd.CommandText & " , RoomArea=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.RoomArea))
            gcmd.CommandText = gcmd.CommandText & " , RoomHeight=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.RoomHeight))
            gcmd.CommandText = gcmd.CommandText & " , RoomCapacity=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.RoomCapacity))
            gcmd.CommandText = gcmd.CommandText & " , NeedQ=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.NeedQ))
            gcmd.CommandText = gcmd.CommandText & " , RoomID=" & CLngSafty(flexRoomK.Item(intRow, flexRoomKIndex.RoomID))
            gcmd.CommandText = gcmd.CommandText & " , FloorID=" & CLngSafty(flexRoomK.Item(intRow, flexRoomKIndex.FloorID))
            gcmd.CommandText = gcmd.CommandText & " , HontID=" & CLngSafty(flexRoomK.Item(intRow, flexRoomKIndex.HontID))
            gcmd.CommandText = gcmd.CommandText & " , BuzaiID=" & CLngSafty(flexRoomK.Item(intRow, flexRoomKIndex.BuzaiID))
            gcmd.CommandText = gcmd.CommandText & " , HoodID=" & CLngSafty(flexRoomK.Item(intRow, flexRoomKIndex.HoodID))
            gcmd.CommandText = gcmd.CommandText & " , HoodIDSub=" & CLngSafty(flexRoomK.Item(intRow, flexRoomKIndex.HoodIDSub))
            gcmd.CommandText = gcmd.CommandText & " , HoodCode=" & CLngSafty(flexRoomK.Item(intRow, flexRoomKIndex.HoodCode))
            gcmd.CommandText = gcmd.CommandText & " , HoodArea=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.HoodArea))
            gcmd.CommandText = gcmd.CommandText & " , HoodV=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.HoodV))
            gcmd.CommandText = gcmd.CommandText & " , ToolID=" & CLngSafty(flexRoomK.Item(intRow, flexRoomKIndex.ToolID))
            gcmd.CommandText = gcmd.CommandText & " , ToolName='" & Replace(Trim(flexRoomK.Item(intRow, flexRoomKIndex.ToolName)), "'", "''") & "'"

            gcmd.CommandText = gcmd.CommandText & " , CalcSelect=" & CLngSafty(flexRoomK.Item(intRow, flexRoomKIndex.CalcSelect))

            gcmd.CommandText = gcmd.CommandText & " , In_0=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_0))
            gcmd.CommandText = gcmd.CommandText & " , In_1=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_1))
            gcmd.CommandText = gcmd.CommandText & " , In_2=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_2))
            gcmd.CommandText = gcmd.CommandText & " , In_3=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_3))
            gcmd.CommandText = gcmd.CommandText & " , In_4=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_4))
            gcmd.CommandText = gcmd.CommandText & " , In_5=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_5))
            gcmd.CommandText = gcmd.CommandText & " , In_6=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_6))
            gcmd.CommandText = gcmd.CommandText & " , In_7=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_7))
            gcmd.CommandText = gcmd.CommandText & " , In_8=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_8))
            gcmd.CommandText = gcmd.CommandText & " , In_9=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_9))
            gcmd.CommandText = gcmd.CommandText & " , In_10=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_10))
            gcmd.CommandText = gcmd.CommandText & " , In_11=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_11))
            gcmd.CommandText = gcmd.CommandText & " , In_12=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_12))
            gcmd.CommandText = gcmd.CommandText & " , In_13=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_13))
            gcmd.CommandText = gcmd.CommandText & " , In_14=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_14))
            gcmd.CommandText = gcmd.CommandText & " , In_15=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_15))
            gcmd.CommandText = gcmd.CommandText & " , In_16=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_16))
            gcmd.CommandText = gcmd.CommandText & " , In_17=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_17))
            gcmd.CommandText = gcmd.CommandText & " , In_18=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_18))
            gcmd.CommandText = gcmd.CommandText & " , In_19=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.In_19))

            ' RecNo takes the grid row number, 1 for the first data row. ReadKankiData sorts on it
            ' first, so the order shown is the order restored.
            gcmd.CommandText = gcmd.CommandText & " , RecNo=" & intRow

            ' These switch columns are written through CSngSafty like the measured values.
            ' ReadKankiData reads RASA_Sw and Judge_Sw back through CIntSafty.
            gcmd.CommandText = gcmd.CommandText & " , RASA_Sw=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.RASA_Sw)) '2014/11/13 Ph2
            gcmd.CommandText = gcmd.CommandText & " , KikiQ_Effect=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.KikiQ_Effect)) '2014/11/21 Ph2
            gcmd.CommandText = gcmd.CommandText & " , Judge_Sw=" & CSngSafty(flexRoomK.Item(intRow, flexRoomKIndex.Judge_Sw)) '2014/12/17 Ph2
            ' Matches the record inserted a moment earlier with the same intID and intIDSub.
            gcmd.CommandText = gcmd.CommandText & " WHERE ID=" & intID
            gcmd.CommandText = gcmd.CommandText & " AND IDSub=" & intIDSub

            gcmd.ExecuteNonQuery()
            ' Remembers this row's ID, so the next row can decide whether its IDSub counter
            ' restarts.
            StrPrevID = intID
            StrPrevIDSub = intIDSub
        Next

    End Sub

    ''' <summary>
    ''' Merges the No, Floor, RoomName and CalcName cells down each run of consecutive rows that
    ''' share an ID, then hides hood sub rows. It works on runs, not on sorted order: the same ID
    ''' split by another ID forms two separate runs. A run of a single row is not merged.
    ''' </summary>
    Public Sub SetDataSheetMergeRoomK(ByVal objTarget As C1.Win.C1FlexGrid.C1FlexGrid)  'ADD 2014/08/11
        Dim rg As CellRange
        Dim intID As Short
        Dim intRow As Short
        Dim intStRow As Short = 0
        Dim intEdRow As Short = 0
        Dim intPrevID As Short = 0

        ' With Custom merging only ranges in MergedRanges are merged. The list is emptied first,
        ' so ranges from an earlier layout do not remain after rows change.
        objTarget.AllowMerging = AllowMergingEnum.None
        objTarget.AllowMerging = AllowMergingEnum.Custom

        objTarget.MergedRanges.Clear()

        'マージする項目は「No」「フロア名」「室名」「計算名」とする。
        intPrevID = 1
        ' The previous ID is seeded from row 1, so the first row is never treated as an ID change.
        If objTarget.Rows.Count > 1 Then
            intPrevID = CIntSafty(objTarget.Item(1, flexRoomKIndex.ID))
        End If

        For intRow = 1 To objTarget.Rows.Count - 1
            intID = CIntSafty(objTarget.Item(intRow, flexRoomKIndex.ID))

            ' When the ID changes, the run ending on the row above is closed. Trace with IDs
            ' 1,1,2,3,3 in rows 1 to 5: at row 3, rows 1 to 2 are merged and the next run starts
            ' at row 3. At row 4 the run is just row 3, so nothing is merged and the run restarts
            ' at row 4.
            If intID <> intPrevID Then

                ' An intStRow of 0 means no run has been closed yet, so the first run is taken to
                ' start at data row 1.
                If intStRow = 0 Then

                    intStRow = 1

                End If

                intEdRow = intRow - 1

                ' A run of one row has equal start and end and is skipped, so no merged range is
                ' added for it.
                If intStRow <> intEdRow Then  'ADD 2015/05/11
                    rg = objTarget.GetCellRange(intStRow, flexRoomKIndex.No, intEdRow, flexRoomKIndex.No) 'No
                    objTarget.MergedRanges.Add(rg)

                    rg = objTarget.GetCellRange(intStRow, flexRoomKIndex.Floor, intEdRow, flexRoomKIndex.Floor) 'フロア

                    objTarget.MergedRanges.Add(rg)
                    rg = objTarget.GetCellRange(intStRow, flexRoomKIndex.RoomName, intEdRow, flexRoomKIndex.RoomName) '室名
                    objTarget.MergedRanges.Add(rg)
                    rg = objTarget.GetCellRange(intStRow, flexRoomKIndex.CalcName, intEdRow, flexRoomKIndex.CalcName) '計算
                    objTarget.MergedRanges.Add(rg)

                End If

                intStRow = intRow
            End If

            intPrevID = intID

        Next

        ' After the loop, intRow is one past the last row, so intEdRow is the last data row; in
        ' the trace above rows 4 to 5 are merged here. This closes the final run only when there
        ' are at least two data rows. If the ID never changed, intStRow is still 0, becomes 1, and
        ' the whole grid merges as one run.
        If objTarget.Rows.Count > 2 Then
            intEdRow = intRow - 1

            If intStRow = 0 Then

                intStRow = 1

            End If

            If intStRow <> intEdRow Then

                rg = objTarget.GetCellRange(intStRow, flexRoomKIndex.No, intEdRow, flexRoomKIndex.No) 'No
                objTarget.MergedRanges.Add(rg)
                rg = objTarget.GetCellRange(intStRow, flexRoomKIndex.Floor, intEdRow, flexRoomKIndex.Floor) 'フロア
                objTarget.MergedRanges.Add(rg)
                rg = objTarget.GetCellRange(intStRow, flexRoomKIndex.RoomName, intEdRow, flexRoomKIndex.RoomName) '室名

                objTarget.MergedRanges.Add(rg)
                rg = objTarget.GetCellRange(intStRow, flexRoomKIndex.CalcName, intEdRow, flexRoomKIndex.CalcName) '計算

                objTarget.MergedRanges.Add(rg)

            End If


        End If

        '''''''''''''''フード取次での結合''''''''''''''''''''ADD 2014/08/11
        For intRow = 1 To objTarget.Rows.Count - 1

            ' Rows with HoodIDSub above 0 stay in the grid but get zero display height.
            ' ReadKankiData also marks such C04 rows with Judge_Sw 9, so they are hidden and left
            ' out of the judgement.
            If CLngSafty(objTarget.Item(intRow, flexRoomKIndex.HoodIDSub)) > 0 Then
                objTarget.Rows(intRow).HeightDisplay = 0
            End If
        Next

    End Sub

    '----------------------------------------------------------------------------------
    '   機　能： 換気計算ロジック用ローカルファン計算ロジック（Ｌ１〜Ｌ５）
    '
    '   返り値： なし 
    '
    '   機能説明： 
    '
    '   備　考：
    '----------------------------------------------------------------------------------
    '計算式に初期ファン機器条件を反映するように修正
    '----------------------------------------------------------------------------------
    Public Sub CalcLocalHantei(ByVal objTargetKiki As C1.Win.C1FlexGrid.C1FlexGrid, ByVal objTargetLocal As C1.Win.C1FlexGrid.C1FlexGrid) 'ADD 2015/01/14

        ' CalcLocalHantei sums the airflow of every local device onto the room rows it serves,
        ' then compares each total with that room's NeedQ. objTargetKiki holds devices in
        ' basSetDuctA.LocalKikiIndex columns, and objTargetLocal holds rooms in flexRoomKIndex
        ' columns. The verdict text goes to column 50, past Judge_Sw.
        Dim intRowLocal As Short
        Dim intRowKiki As Short
        Dim intCalcTanNo As Short
        Dim intSAKTanNo As Short
        Dim intRet As Short
        Dim intID As Short
        Dim intIDSub As Short
        Dim INTID2 As Short
        Dim INTIDSub2 As Short
        Dim intID3 As Short
        Dim intIDSub3 As Short
        Dim intID4 As Short
        Dim intIDSub4 As Short
        Dim intID5 As Short
        Dim intIDSub5 As Short
        Dim intHoodID As Short '2014/09/11
        '2014/12/17 Ph2
        Dim intJudge_Sw As Short
        Dim sngQ As Single = 0
        Dim sngNeedQ As Single = 0
        Dim intCount As Short = 0
        Dim IntKanki As Short = 0
        '2014/12/17 Ph2
        Dim intLocalCount As Short
        '2017/02/28 ADD START
        gintRoomIDMultiSW = 0
        ' Sets every room row's KikiQ_Effect to 0 and its verdict cell to "" before summing. The
        ' sums below add onto the current KikiQ_Effect, so without this reset a repeated call
        ' would double the totals.
        For intRowLocal = 1 To objTargetLocal.Rows.Count - 1
            objTargetLocal.Item(intRowLocal, flexRoomKIndex.KikiQ_Effect) = 0
            objTargetLocal.Item(intRowLocal, 50) = ""
        Next
        '2017/02/28 ADD E N D

        '機器側のID取得
        For intRowKiki = 1 To objTargetKiki.Rows.Count - 1
            ' Each device row carries up to five room targets, each an ID, IDSub and HoodID, in
            ' slot 1 and then slots 2 to 5. A slot is used only when its ID is above 0, and every
            ' used slot is handled the same way.
            intID = CIntSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.ID))
            intIDSub = CIntSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.IDSub))
            '2014/09/11
            intHoodID = CIntSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.HoodID))
            '2014/09/11

            If intID > 0 Then
                For intRowLocal = 1 To objTargetLocal.Rows.Count - 1
                    intJudge_Sw = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.Judge_Sw))

                    ' This branch is left empty on purpose: rows with Judge_Sw 9 receive no
                    ' airflow, so their KikiQ_Effect stays 0 until the verdict loop blanks it.
                    If intJudge_Sw = 9 Then

                    ElseIf intID = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.ID)) Then     '2014/12/17 Ph2
                        ' A room row must match the slot on ID, IDSub and HoodID all three. A room
                        ' row with HoodID 0 only matches a slot whose HoodID is also 0.
                        If intIDSub = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.IDSub)) Then
                            '2014/09/11
                            If intHoodID = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.HoodID)) Then
                                '2014/09/11
                                If CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.RASA_Sw)) = 1 Then '2014/12/22 Ph2
                                    sngQ = CSngSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.CalcQ_SA))
                                Else
                                    sngQ = CSngSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.CalcQ_RA))
                                End If
                                ' Adds to the running total, so a room served by several devices
                                ' or slots gets their sum. Example: device A slot 1 and device B
                                ' slot 2 both point at room 4/0/0 with RASA_Sw 0. With CalcQ_RA
                                ' values of 150 and 100, KikiQ_Effect becomes 250.
                                sngNeedQ = CSngSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.KikiQ_Effect)) '2014/11/21 Ph2
                                objTargetLocal.Item(intRowLocal, flexRoomKIndex.KikiQ_Effect) = sngQ + sngNeedQ
                            End If
                        End If
                    End If

                Next

            End If
            INTID2 = CIntSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.ID2))
            INTIDSub2 = CIntSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.IDSub2))
            intHoodID = CIntSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.HoodID2)) '2014/09/11
            If INTID2 > 0 Then
                ' Raises the multi-room flag as soon as slot 2 is filled, before any room row is
                ' compared.
                gintRoomIDMultiSW = 1
                For intRowLocal = 1 To objTargetLocal.Rows.Count - 1
                    intJudge_Sw = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.Judge_Sw))

                    If intJudge_Sw = 9 Then

                    ElseIf INTID2 = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.ID)) Then '2014/12/17 Ph2
                        If INTIDSub2 = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.IDSub)) Then
                            '2014/09/11
                            If intHoodID = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.HoodID)) Then
                                '2014/09/11
                                If CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.RASA_Sw)) = 1 Then '2014/12/22 Ph2
                                    sngQ = CSngSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.CalcQ_SA))
                                Else
                                    sngQ = CSngSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.CalcQ_RA))
                                End If
                                sngNeedQ = CSngSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.KikiQ_Effect)) '2014/11/21 Ph2
                                objTargetLocal.Item(intRowLocal, flexRoomKIndex.KikiQ_Effect) = sngQ + sngNeedQ
                            End If
                        End If
                    End If

                Next

            End If

            ' Slot 3 uses the same matching and summing as slot 1, with ID3, IDSub3 and HoodID3.
            intID3 = CIntSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.ID3))
            intIDSub3 = CIntSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.IDSub3))
            intHoodID = CIntSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.HoodID3)) '2014/09/11
            If intID3 > 0 Then
                gintRoomIDMultiSW = 1
                For intRowLocal = 1 To objTargetLocal.Rows.Count - 1
                    intJudge_Sw = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.Judge_Sw))

                    If intJudge_Sw = 9 Then

                    ElseIf intID3 = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.ID)) Then '2014/12/17 Ph2
                        If intIDSub3 = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.IDSub)) Then
                            '2014/09/11
                            If intHoodID = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.HoodID)) Then
                                '2014/09/11
                                If CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.RASA_Sw)) = 1 Then '2014/12/22 Ph2
                                    sngQ = CSngSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.CalcQ_SA))
                                Else
                                    sngQ = CSngSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.CalcQ_RA))
                                End If
                                sngNeedQ = CSngSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.KikiQ_Effect)) '2014/11/21 Ph2
                                objTargetLocal.Item(intRowLocal, flexRoomKIndex.KikiQ_Effect) = sngQ + sngNeedQ
                            End If
                        End If
                    End If
                Next

            End If

            ' Slot 4 uses the same matching and summing, with ID4, IDSub4 and HoodID4.
            intID4 = CIntSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.ID4))
            intIDSub4 = CIntSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.IDSub4))
            intHoodID = CIntSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.HoodID4)) '2014/09/11
            If intID4 > 0 Then
                gintRoomIDMultiSW = 1
                For intRowLocal = 1 To objTargetLocal.Rows.Count - 1
                    intJudge_Sw = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.Judge_Sw))

                    If intJudge_Sw = 9 Then

                    ElseIf intID4 = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.ID)) Then   '2014/12/17 Ph2
                        If intIDSub4 = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.IDSub)) Then
                            '2014/09/11
                            If intHoodID = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.HoodID)) Then
                                '2014/09/11
                                If CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.RASA_Sw)) = 1 Then '2014/12/22 Ph2
                                    sngQ = CSngSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.CalcQ_SA))
                                Else
                                    sngQ = CSngSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.CalcQ_RA))
                                End If
                                sngNeedQ = CSngSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.KikiQ_Effect)) '2014/11/21 Ph2
                                objTargetLocal.Item(intRowLocal, flexRoomKIndex.KikiQ_Effect) = sngQ + sngNeedQ
                            End If
                        End If
                    End If
                Next

            End If

            ' Slot 5 uses the same matching and summing, with ID5, IDSub5 and HoodID5.
            intID5 = CIntSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.ID5))
            intIDSub5 = CIntSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.IDSub5))
            intHoodID = CIntSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.HoodID5)) '2014/09/11
            If intID5 > 0 Then
                gintRoomIDMultiSW = 1
                For intRowLocal = 1 To objTargetLocal.Rows.Count - 1
                    intJudge_Sw = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.Judge_Sw))

                    If intJudge_Sw = 9 Then

                    ElseIf intID5 = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.ID)) Then '2014/12/17 Ph2
                        If intIDSub5 = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.IDSub)) Then
                            '2014/09/11
                            If intHoodID = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.HoodID)) Then
                                '2014/09/11
                                If CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.RASA_Sw)) = 1 Then '2014/12/22 Ph2
                                    sngQ = CSngSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.CalcQ_SA))
                                Else
                                    sngQ = CSngSafty(objTargetKiki.Item(intRowKiki, basSetDuctA.LocalKikiIndex.CalcQ_RA))
                                End If
                                sngNeedQ = CSngSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.KikiQ_Effect)) '2014/11/21 Ph2
                                objTargetLocal.Item(intRowLocal, flexRoomKIndex.KikiQ_Effect) = sngQ + sngNeedQ
                            End If
                        End If
                    End If
                Next

            End If

        Next
        Dim objStyle1 As C1.Win.C1FlexGrid.CellStyle
        Dim objStyle2 As C1.Win.C1FlexGrid.CellStyle
        Dim objStyle1_1 As C1.Win.C1FlexGrid.CellStyle
        Dim objStyle3 As C1.Win.C1FlexGrid.CellStyle
        Dim objRangeR As C1.Win.C1FlexGrid.CellRange
        Dim objRangeB As C1.Win.C1FlexGrid.CellRange

        '色追加設定
        objStyle1 = objTargetLocal.Styles.Add("Red")
        objStyle1.ForeColor = Color.Red

        objStyle2 = objTargetLocal.Styles.Add("Black")
        objStyle2.ForeColor = Color.Black

        objStyle1_1 = objTargetLocal.Styles.Add("Gainsboro")
        objStyle1_1.BackColor = Color.Gainsboro

        '文字列データタイプ設定
        objTargetLocal.Styles("Gainsboro").DataType = GetType(String)

        '文字列データタイプ設定
        objStyle3 = objTargetLocal.Styles.Add("DataType1")
        objTargetLocal.Styles("DataType1").DataType = GetType(String)

        '結果判定セット

        For intRowLocal = 1 To objTargetLocal.Rows.Count - 1
            ' Verdict loop over every room row, after all device sums are in place.
            intJudge_Sw = CIntSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.Judge_Sw))

            If intJudge_Sw = 9 Then
                ' Excluded rows have their KikiQ_Effect cell switched to text and blanked. Then
                ' columns 48 to 51 (KikiQ_Effect, Judge_Sw, the verdict cell and the one after it)
                ' are greyed out. Judge_Sw keeps its 9.
                objRangeR = objTargetLocal.GetCellRange(intRowLocal, flexRoomKIndex.KikiQ_Effect, intRowLocal, flexRoomKIndex.KikiQ_Effect)
                objRangeR.Style = objTargetLocal.Styles("DataType1")
                objTargetLocal.Item(intRowLocal, flexRoomKIndex.KikiQ_Effect) = "" 'ADD 2015/01/28 修正
                objRangeB = objTargetLocal.GetCellRange(intRowLocal, flexRoomKIndex.KikiQ_Effect, intRowLocal, 51)
                objRangeB.Style = objStyle1_1
            Else
                sngNeedQ = CSngSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.NeedQ))
                sngQ = CSngSafty(objTargetLocal.Item(intRowLocal, flexRoomKIndex.KikiQ_Effect))

                ' A total equal to the need counts as 適合. With NeedQ 200 and KikiQ_Effect 250 the
                ' row shows 適合 in black and Judge_Sw becomes 0. With NeedQ 300 it shows 不適合 in red
                ' and Judge_Sw becomes 1. UpdateKankiData saves that Judge_Sw.
                objRangeB = objTargetLocal.GetCellRange(intRowLocal, 50, intRowLocal, 50)
                If sngNeedQ <= sngQ Then
                    objTargetLocal.Item(intRowLocal, 50) = "適合"
                    objTargetLocal.Item(intRowLocal, flexRoomKIndex.Judge_Sw) = 0
                    objRangeB.Style = objStyle2
                Else
                    objTargetLocal.Item(intRowLocal, 50) = "不適合"
                    objTargetLocal.Item(intRowLocal, flexRoomKIndex.Judge_Sw) = 1
                    objRangeB.Style = objStyle1
                End If
            End If

        Next

    End Sub
'----------------------------------------------------------------------------------
'   機　能： 換気計算ロジック用ローカルファン計算ロジック（Ｌ１〜Ｌ５）
'
'   返り値： なし 
'
'   機能説明： 
'
'   備　考：
'----------------------------------------------------------------------------------
    Public Sub Local_LocalLkiki(ByVal objTargetLocalKiki As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim intRowLocalKiki As Short
        Dim intRowLocal As Short
        Dim intTanNo As Short
        Dim intRowSystem2 As Short
        Dim intBuzaiNo As Short
        Dim intRowBuzai As Short
        Dim strLR As String
        Dim LLR As String = "" 'ADD 2014/09/30
        Dim strKeiro As String
        Dim intRet As Short
        Dim strRoomLeft As String
        Dim intHoodID As Short
        Dim intHontID As Short
        Dim intID As Short
        Dim intRowRoomK As Short   '2014/11/13 Ph2
        Dim intRowFRoomK As Short
        Dim strRight As String = ""

        ' Local_LocalLkiki rebuilds the target grid from frmMain.flexLocal, one row per local row
        ' whose body is found in flexSystem2. It adds the body and part names, route text, notch
        ' text, terminal label, SA and RA airflow, and up to five room labels taken from
        ' frmMain.flexRoomK. Cutting the grid to its header row first replaces any earlier
        ' contents.
        objTargetLocalKiki.Rows.Count = 1

        For intRowLocal = 1 To frmMain.flexLocal.Rows.Count - 1
            intHontID = CIntSafty(frmMain.flexLocal.Item(intRowLocal, LocalIndex.HontID))
            ' Looks up the local row's HontID as text in column 8 of flexSystem2, starting at row
            ' 1. A result of -1 means the body is missing, and the local row then produces no
            ' device row, so the target can have fewer rows than flexLocal.
            intRowSystem2 = frmMain.flexSystem2.FindRow(CStr(intHontID), 1, 8, False, True, False)
            If intRowSystem2 <> -1 Then
                objTargetLocalKiki.Rows.Count += 1
                intRowLocalKiki = objTargetLocalKiki.Rows.Count - 1

                '本体No取得
                intHontID = CIntSafty(frmMain.flexLocal.Item(intRowLocal, LocalIndex.HontID))
                strLR = Trim(frmMain.flexLocal.Item(intRowLocal, 1))
                intTanNo = CIntSafty(frmMain.flexLocal.Item(intRowLocal, LocalIndex.TanNo))
                intBuzaiNo = CIntSafty(frmMain.flexLocal.Item(intRowLocal, LocalIndex.BuzaiID))
                intID = CIntSafty(frmMain.flexLocal.Item(intRowLocal, LocalIndex.ID))
                intHoodID = CIntSafty(frmMain.flexLocal.Item(intRowLocal, LocalIndex.HoodID))

                intRowSystem2 = frmMain.flexSystem2.FindRow(CStr(intHontID), 1, 8, False, True, False)

                ' When the found body row has Local_Sw 1, the row below it is used for every later
                ' flexSystem2 read.
                If CIntSafty(frmMain.flexSystem2.Item(intRowSystem2, basSetDuctA.HontaiIndex.Local_Sw)) = 1 Then 'ADD　2014/11/20
                    intRowSystem2 = intRowSystem2 + 1
                End If

                ' The part row is found by BuzaiID in column 2 of flexBuzai. The room row is found
                ' by ID in column 1 of flexRoomK, which is flexRoomKIndex.ID, so it is the first
                ' row of that room.
                intRowBuzai = frmMain.flexBuzai.FindRow(CStr(intBuzaiNo), 1, 2, False, True, False)
                intRowRoomK = frmMain.flexRoomK.FindRow(CStr(intID), 1, 1, False, True, False) '2014/12/11 ph2
                ' The hood row is looked for from the room's first row downward, by HoodID. If
                ' nothing matches, the For counter ends one past the last row and is turned into
                ' -1. With no hood, or no room found, it is -1 from the start.
                If intHoodID > 0 And intRowRoomK <> -1 Then
                    For intRowFRoomK = intRowRoomK To frmMain.flexRoomK.Rows.Count - 1

                        If intHoodID = CIntSafty(frmMain.flexRoomK.Item(intRowFRoomK, flexRoomKIndex.HoodID)) Then
                            Exit For
                        End If

                    Next intRowFRoomK

                    If intRowFRoomK > frmMain.flexRoomK.Rows.Count - 1 Then
                        intRowFRoomK = -1
                    End If
                Else
                    intRowFRoomK = -1
                End If
                '2014/12/11 ph2

                objTargetLocalKiki.Item(intRowLocalKiki, 14) = frmMain.flexLocal.Item(intRowLocal, 0)
                objTargetLocalKiki.Item(intRowLocalKiki, 15) = frmMain.flexLocal.Item(intRowLocal, 1)
                objTargetLocalKiki.Item(intRowLocalKiki, 16) = frmMain.flexLocal.Item(intRowLocal, 2)
                objTargetLocalKiki.Item(intRowLocalKiki, 17) = frmMain.flexLocal.Item(intRowLocal, 3)
                objTargetLocalKiki.Item(intRowLocalKiki, 18) = frmMain.flexLocal.Item(intRowLocal, 4)
                objTargetLocalKiki.Item(intRowLocalKiki, 19) = frmMain.flexLocal.Item(intRowLocal, 5)
                objTargetLocalKiki.Item(intRowLocalKiki, 20) = frmMain.flexLocal.Item(intRowLocal, 6)
                objTargetLocalKiki.Item(intRowLocalKiki, 21) = frmMain.flexLocal.Item(intRowLocal, 7)
                objTargetLocalKiki.Item(intRowLocalKiki, 22) = frmMain.flexLocal.Item(intRowLocal, 8)
                objTargetLocalKiki.Item(intRowLocalKiki, 23) = frmMain.flexLocal.Item(intRowLocal, 9)
                objTargetLocalKiki.Item(intRowLocalKiki, 24) = frmMain.flexLocal.Item(intRowLocal, 10)
                objTargetLocalKiki.Item(intRowLocalKiki, 25) = frmMain.flexLocal.Item(intRowLocal, 11)
                objTargetLocalKiki.Item(intRowLocalKiki, 26) = frmMain.flexLocal.Item(intRowLocal, 12)
                objTargetLocalKiki.Item(intRowLocalKiki, 27) = frmMain.flexLocal.Item(intRowLocal, 13)
                objTargetLocalKiki.Item(intRowLocalKiki, 28) = frmMain.flexLocal.Item(intRowLocal, 14)
                objTargetLocalKiki.Item(intRowLocalKiki, 29) = frmMain.flexLocal.Item(intRowLocal, 15)
                objTargetLocalKiki.Item(intRowLocalKiki, 30) = frmMain.flexLocal.Item(intRowLocal, 16)
                objTargetLocalKiki.Item(intRowLocalKiki, 31) = frmMain.flexLocal.Item(intRowLocal, 17)
                objTargetLocalKiki.Item(intRowLocalKiki, 32) = frmMain.flexLocal.Item(intRowLocal, 18)
                objTargetLocalKiki.Item(intRowLocalKiki, 33) = frmMain.flexLocal.Item(intRowLocal, 19)
                objTargetLocalKiki.Item(intRowLocalKiki, 34) = frmMain.flexLocal.Item(intRowLocal, 20)

                ' Column 0 gets the body name from flexSystem2 column 33. Column 1 gets flexBuzai
                ' column 12, and only when the part row was found.
                objTargetLocalKiki.Item(intRowLocalKiki, 0) = Trim(frmMain.flexSystem2.Item(intRowSystem2, 33))
                If intRowBuzai <> -1 Then
                    objTargetLocalKiki.Item(intRowLocalKiki, 1) = Trim(frmMain.flexBuzai.Item(intRowBuzai, 12))
                End If

                ' Column 2 takes flexBuzai column 13 only for body-level rows (TanNo 0). Terminal
                ' rows show that value in column 6 instead.
                If intTanNo = 0 Then
                    If intRowBuzai <> -1 Then
                        objTargetLocalKiki.Item(intRowLocalKiki, 2) = Trim(frmMain.flexBuzai.Item(intRowBuzai, 13))
                    End If
                End If
                'ローカル経路文字列
                strKeiro = Trim(frmMain.flexSystem2.Item(intRowSystem2, 1))
                objTargetLocalKiki.Item(intRowLocalKiki, 3) = strKeiro
                Dim intType As Short = 0
                Dim intHon As Short = 0
                Dim intNotchA1 As Short = 0
                Dim strNotchTemp5 As String = ""

                GetNotch_Calc_Setting(strKeiro, intType, intHon)
                intNotchA1 = CShort(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 21))
                ' The body row's notch in column 21 is stored one-based and is turned into a
                ' zero-based combo index: 3 becomes 2, while 0 stays 0.
                intNotchA1 = frmMain.flexSystem2.Item(intRowSystem2, 21)

                If intNotchA1 > 0 Then
                    intNotchA1 = intNotchA1 - 1
                End If

                ' frmMain.cboNotch serves as a scratch list here. It is emptied, then refilled
                ' from intHon by SetNotch, and its items supply the notch text.
                frmMain.cboNotch.Items.Clear()

                Call SetNotch(intHon, frmMain.cboNotch)

                Dim intKikiflg_n As Integer

                intKikiflg_n = GetKikiFlg_N(strKeiro)
                ' For route flags where IsGyoumu10 returns 1, the combo and lstNotch10 are
                ' refilled from the Gyoumu12K or Gyoumu10 code table. The notch index is then
                ' looked up instead of read from column 21.
                If IsGyoumu10(intKikiflg_n) = 1 Then

                    If IsGyoumu12(intKikiflg_n) = 1 Then
                        Call SetCodeFigureforCombo("Gyoumu12K", "Name", frmMain.cboNotch)
                        Call SetCodeFigureforList("Gyoumu12K", "Code2", frmMain.lstNotch10)
                    Else
                        Call SetCodeFigureforCombo("Gyoumu10", "Name", frmMain.cboNotch)
                        Call SetCodeFigureforList("Gyoumu10", "Code2", frmMain.lstNotch10)
                    End If

                    Dim intRAS As Short = 0
                    Dim intSAS As Short = 0
                    Dim strCode2 As String = ""

                    intSAS = CIntSafty(frmMain.flexSystem2.Item(intRowSystem2, HontaiIndex.SASelectNotch)) '2014/09/18
                    intRAS = CIntSafty(frmMain.flexSystem2.Item(intRowSystem2, HontaiIndex.RASelectNotch)) '2014/09/18

                    ' Builds the lookup key from two-digit SA and RA notch numbers: SA 1 and RA 3
                    ' give "0103". The position of the matching lstNotch10 entry becomes the combo
                    ' index. Without a match, the index from column 21 stays.
                    strCode2 = Format(intSAS, "00") & Format(intRAS, "00")
                    For m As Short = 0 To frmMain.lstNotch10.Items.Count - 1
                        If frmMain.lstNotch10.Items.Item(m) = strCode2 Then
                            intNotchA1 = m
                            Exit For
                        End If
                    Next m

                End If

                ' Picks the notch text. An empty combo gives "". With intType 1 and a single item,
                ' that item is used whatever the index. Otherwise the item at the index is used,
                ' and a blank text under intType 1 becomes 強弱なし.
                If frmMain.cboNotch.Items.Count = 0 Then
                    strNotchTemp5 = ""
                Else
                    If intType = 1 And frmMain.cboNotch.Items.Count = 1 Then
                        strNotchTemp5 = frmMain.cboNotch.Items.Item(0).ToString
                    Else
                        strNotchTemp5 = frmMain.cboNotch.Items.Item(intNotchA1).ToString
                        If intType = 1 And strNotchTemp5 = "" Then
                            strNotchTemp5 = "強弱なし"
                        End If
                    End If
                End If

                objTargetLocalKiki.Item(intRowLocalKiki, 4) = strNotchTemp5


                ' Body-level rows show --- as the terminal label and remember their BuzaiID in
                ' intRet. Terminal rows show strLR followed by the terminal number, so SA with
                ' TanNo 2 gives "SA2".
                If intTanNo = 0 Then
                    objTargetLocalKiki.Item(intRowLocalKiki, 5) = "---"
                    objTargetLocalKiki.Item(intRowLocalKiki, 6) = ""
                    intRet = intBuzaiNo
                Else
                    objTargetLocalKiki.Item(intRowLocalKiki, 5) = strLR & CStr(intTanNo)
                    If intRowBuzai <> -1 Then
                        objTargetLocalKiki.Item(intRowLocalKiki, 6) = Trim(frmMain.flexBuzai.Item(intRowBuzai, 13))
                    End If
                    ' intRet carries over between loop passes and is set only by body-level rows.
                    ' A terminal row whose BuzaiID equals the last body-level row's BuzaiID shows
                    ' 本体吸込 in column 6; for example, both at 5 shows 本体吸込, while 6 shows the part
                    ' name. This depends on the body-level row coming first.
                    If intRet = intBuzaiNo Then
                        objTargetLocalKiki.Item(intRowLocalKiki, 6) = "本体吸込"
                    End If
                End If

                ' flexLocal column 5 goes to column 7 for SA rows and to column 8 for RA rows.
                ' SetDataSheetMergeLocalKiki later exchanges these two values between paired rows.
                If strLR = "SA" Then
                    objTargetLocalKiki.Item(intRowLocalKiki, 7) = frmMain.flexLocal.Item(intRowLocal, 5)
                End If
                If strLR = "RA" Then
                    objTargetLocalKiki.Item(intRowLocalKiki, 8) = frmMain.flexLocal.Item(intRowLocal, 5)
                End If
                '2014/09/03
                If intTanNo > 0 Then
                    Dim objStyle As C1.Win.C1FlexGrid.CellStyle
                    Dim objRange As C1.Win.C1FlexGrid.CellRange

                    objStyle = objTargetLocalKiki.Styles.Add("Blue")
                    objStyle.ForeColor = Color.Blue

                    objRange = objTargetLocalKiki.GetCellRange(intRowLocalKiki, 7, intRowLocalKiki, 8)
                    objRange.Style = objStyle
                End If
                'ローカル室名（ID 1）
                If intID > 0 Then
                    If intRowRoomK <> -1 Then

                        strRoomLeft = "(R" & CStr(intID) & ")" & frmMain.flexRoomK.Item(intRowRoomK, 4)

                        If intRowFRoomK <> -1 Then
                            If Trim(frmMain.flexRoomK.Item(intRowFRoomK, 6)) <> "" Then
                                strRoomLeft = strRoomLeft & " - " & frmMain.flexRoomK.Item(intRowFRoomK, 6)
                            End If
                        End If
                        objTargetLocalKiki.Item(intRowLocalKiki, 9) = strRoomLeft
                    End If
                End If

                'ローカル室名（ID 2）
                intID = CIntSafty(frmMain.flexLocal.Item(intRowLocal, LocalIndex.ID2))
                intHoodID = CIntSafty(frmMain.flexLocal.Item(intRowLocal, LocalIndex.HoodID2))

                If intID > 0 Then

                    intRowRoomK = frmMain.flexRoomK.FindRow(CStr(intID), 1, 1, False, True, False) '2014/11/13 Ph2

                    If intHoodID > 0 And intRowRoomK <> -1 Then       'ADD 2015/01/22
                        For intRowFRoomK = intRowRoomK To frmMain.flexRoomK.Rows.Count - 1

                            If intHoodID = CIntSafty(frmMain.flexRoomK.Item(intRowFRoomK, flexRoomKIndex.HoodID)) Then
                                Exit For
                            End If

                        Next intRowFRoomK

                        If intRowFRoomK > frmMain.flexRoomK.Rows.Count - 1 Then
                            intRowFRoomK = -1
                        End If
                    Else
                        intRowFRoomK = -1
                    End If

                    '2014/11/13 Ph2
                    If intRowRoomK <> -1 Then '2014/11/13 Ph2

                        strRoomLeft = "(R" & CStr(intID) & ")" & frmMain.flexRoomK.Item(intRowRoomK, 4)

                        If intRowFRoomK <> -1 Then
                            If Trim(frmMain.flexRoomK.Item(intRowFRoomK, 6)) <> "" Then
                                strRoomLeft = strRoomLeft & " - " & frmMain.flexRoomK.Item(intRowFRoomK, 6)
                            End If
                        End If
                        objTargetLocalKiki.Item(intRowLocalKiki, 10) = strRoomLeft
                    End If
                End If

                'ローカル室名（ID 3）
                intID = CIntSafty(frmMain.flexLocal.Item(intRowLocal, LocalIndex.ID3))
                intHoodID = CIntSafty(frmMain.flexLocal.Item(intRowLocal, LocalIndex.HoodID3))

                If intID > 0 Then

                    intRowRoomK = frmMain.flexRoomK.FindRow(CStr(intID), 1, 1, False, True, False) '2014/11/13 Ph2

                    If intHoodID > 0 And intRowRoomK <> -1 Then
                        For intRowFRoomK = intRowRoomK To frmMain.flexRoomK.Rows.Count - 1

                            If intHoodID = CIntSafty(frmMain.flexRoomK.Item(intRowFRoomK, flexRoomKIndex.HoodID)) Then
                                Exit For
                            End If

                        Next intRowFRoomK

                        If intRowFRoomK > frmMain.flexRoomK.Rows.Count - 1 Then
                            intRowFRoomK = -1
                        End If
                    Else
                        intRowFRoomK = -1
                    End If

                    '2014/11/13 Ph2
                    If intRowRoomK <> -1 Then '2014/11/13 Ph2


                        strRoomLeft = "(R" & CStr(intID) & ")" & frmMain.flexRoomK.Item(intRowRoomK, 4)

                        If intRowFRoomK <> -1 Then
                            If Trim(frmMain.flexRoomK.Item(intRowFRoomK, 6)) <> "" Then
                                strRoomLeft = strRoomLeft & " - " & frmMain.flexRoomK.Item(intRowFRoomK, 6)
                            End If
                        End If

                        objTargetLocalKiki.Item(intRowLocalKiki, 11) = strRoomLeft
                    End If
                End If

                'ローカル室名（ID 4）
                intID = CIntSafty(frmMain.flexLocal.Item(intRowLocal, LocalIndex.ID4))
                intHoodID = CIntSafty(frmMain.flexLocal.Item(intRowLocal, LocalIndex.HoodID4))
                If intID > 0 Then

                    intRowRoomK = frmMain.flexRoomK.FindRow(CStr(intID), 1, 1, False, True, False) '2014/11/13 Ph2

                    If intHoodID > 0 And intRowRoomK <> -1 Then
                        For intRowFRoomK = intRowRoomK To frmMain.flexRoomK.Rows.Count - 1

                            If intHoodID = CIntSafty(frmMain.flexRoomK.Item(intRowFRoomK, flexRoomKIndex.HoodID)) Then
                                Exit For
                            End If

                        Next intRowFRoomK

                        If intRowFRoomK > frmMain.flexRoomK.Rows.Count - 1 Then
                            intRowFRoomK = -1
                        End If
                    Else
                        intRowFRoomK = -1
                    End If

                    '2014/11/13 Ph2
                    If intRowRoomK <> -1 Then '2014/11/13 Ph2


                        strRoomLeft = "(R" & CStr(intID) & ")" & frmMain.flexRoomK.Item(intRowRoomK, 4)

                        If intRowFRoomK <> -1 Then
                            If Trim(frmMain.flexRoomK.Item(intRowFRoomK, 6)) <> "" Then
                                strRoomLeft = strRoomLeft & " - " & frmMain.flexRoomK.Item(intRowFRoomK, 6)
                            End If
                        End If

                        objTargetLocalKiki.Item(intRowLocalKiki, 12) = strRoomLeft
                    End If

                End If

                'ローカル室名（ID 5）
                intID = CIntSafty(frmMain.flexLocal.Item(intRowLocal, LocalIndex.ID5))
                intHoodID = CIntSafty(frmMain.flexLocal.Item(intRowLocal, LocalIndex.HoodID5))
                If intID > 0 Then

                    intRowRoomK = frmMain.flexRoomK.FindRow(CStr(intID), 1, 1, False, True, False) '2014/11/13 Ph2

                    If intHoodID > 0 And intRowRoomK <> -1 Then
                        For intRowFRoomK = intRowRoomK To frmMain.flexRoomK.Rows.Count - 1

                            If intHoodID = CIntSafty(frmMain.flexRoomK.Item(intRowFRoomK, flexRoomKIndex.HoodID)) Then
                                Exit For
                            End If

                        Next intRowFRoomK

                        If intRowFRoomK > frmMain.flexRoomK.Rows.Count - 1 Then
                            intRowFRoomK = -1
                        End If
                    Else
                        intRowFRoomK = -1
                    End If

                    '2014/11/13 Ph2
                    If intRowRoomK <> -1 Then '2014/11/13 Ph2


                        strRoomLeft = "(R" & CStr(intID) & ")" & frmMain.flexRoomK.Item(intRowRoomK, 4)

                        If intRowFRoomK <> -1 Then
                            If Trim(frmMain.flexRoomK.Item(intRowFRoomK, 6)) <> "" Then
                                strRoomLeft = strRoomLeft & " - " & frmMain.flexRoomK.Item(intRowFRoomK, 6)
                            End If
                        End If

                        objTargetLocalKiki.Item(intRowLocalKiki, 13) = strRoomLeft
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Lays out the device grid built by Local_LocalLkiki. Within each body (HontID), a body-level
    ''' RA row and a following body-level SA row are paired: each receives the other's airflow, and
    ''' the SA row is hidden. Columns 0 to 4 are then merged down each run of consecutive rows with
    ''' the same HontID, in the same way as SetDataSheetMergeRoomK.
    ''' </summary>
    Public Sub SetDataSheetMergeLocalKiki(ByVal objTarget As C1.Win.C1FlexGrid.C1FlexGrid)  'ADD 2014/09/03
        Dim rg1 As CellRange
        Dim intKey As Short
        Dim intRow As Short
        Dim intRowNo As Short = 0
        Dim intTanNo As Short = 0
        Dim intStRow As Short = 0
        Dim intEdRow As Short = 0
        Dim intPrevKey As Short = 0

        objTarget.AllowMerging = AllowMergingEnum.None
        objTarget.AllowMerging = AllowMergingEnum.Custom

        objTarget.MergedRanges.Clear()

        'マージする項目は先頭の5列とする。
        intPrevKey = 1
        If objTarget.Rows.Count > 1 Then
            ' The previous key is seeded from row 1, so the first row never counts as a body
            ' change.
            intPrevKey = CIntSafty(objTarget.Item(1, LocalKikiIndex.HontID))
        End If

        For intRow = 1 To objTarget.Rows.Count - 1
            intKey = CIntSafty(objTarget.Item(intRow, LocalKikiIndex.HontID))

            ' A new body drops any RA row still waiting, so rows of different bodies are never
            ' paired.
            If intKey <> intPrevKey Then

                intTanNo = 0

            End If

            ' Remembers the latest body-level RA row as the partner for the next body-level SA
            ' row. Column 15 holds the RA or SA text copied from flexLocal.
            If objTarget.Item(intRow, 15) = "RA" And CIntSafty(objTarget.Item(intRow, LocalKikiIndex.TanNo)) = 0 Then
                intTanNo = intRow
            End If
            If objTarget.Item(intRow, 15) = "SA" And CIntSafty(objTarget.Item(intRow, LocalKikiIndex.TanNo)) = 0 Then

                ' Pairing happens only when the SA row belongs to the same body as the row before
                ' it. Example: row 1 is RA and row 2 is SA, both body 7. Row 1 receives row 2's SA
                ' airflow in column 7, row 2 receives row 1's RA airflow in column 8, and row 2 is
                ' hidden.
                If intKey = intPrevKey Then
                    intRowNo = intRow
                    ' When the SA row is row 1 and no RA row is waiting, it pairs with itself. The
                    ' two copies leave it unchanged, and the row stays visible.
                    If intRow = 1 And intTanNo = 0 Then
                        intTanNo = intRow

                        objTarget.Item(intTanNo, 7) = objTarget.Item(intRowNo, 7)
                        objTarget.Item(intRowNo, 8) = objTarget.Item(intTanNo, 8)
                    Else
                        objTarget.Item(intTanNo, 7) = objTarget.Item(intRowNo, 7)
                        objTarget.Item(intRowNo, 8) = objTarget.Item(intTanNo, 8)

                        objTarget.Rows(intRowNo).HeightDisplay = 0
                    End If

                    ' Both markers are cleared after a pairing, so each RA row is paired with at
                    ' most one SA row.
                    intTanNo = 0
                    intRowNo = 0
                End If
            End If

            ' Closes the run of the previous body. Trace with HontIDs 7,7,8: at row 3, columns 0
            ' to 4 of rows 1 to 2 are merged. A body with a single row gets no merge.
            If intKey <> intPrevKey Then

                If intStRow = 0 Then

                    intStRow = 1

                End If

                intEdRow = intRow - 1

                If intStRow <> intEdRow Then
                    rg1 = objTarget.GetCellRange(intStRow, 0, intEdRow, 0)
                    objTarget.MergedRanges.Add(rg1)
                    rg1 = objTarget.GetCellRange(intStRow, 1, intEdRow, 1)
                    objTarget.MergedRanges.Add(rg1)
                    rg1 = objTarget.GetCellRange(intStRow, 2, intEdRow, 2)
                    objTarget.MergedRanges.Add(rg1)
                    rg1 = objTarget.GetCellRange(intStRow, 3, intEdRow, 3)
                    objTarget.MergedRanges.Add(rg1)
                    rg1 = objTarget.GetCellRange(intStRow, 4, intEdRow, 4)
                    objTarget.MergedRanges.Add(rg1)
                End If

                intStRow = intRow
            End If

            intPrevKey = intKey
        Next

        ' After the loop, intRow is one past the last row, so the final run ends on the last data
        ' row. It is merged only with at least two data rows. If HontID never changed, the whole
        ' grid is merged as one run.
        If objTarget.Rows.Count > 2 Then
            intEdRow = intRow - 1

            If intStRow = 0 Then

                intStRow = 1

            End If

            If intStRow <> intEdRow Then
                rg1 = objTarget.GetCellRange(intStRow, 0, intEdRow, 0)
                objTarget.MergedRanges.Add(rg1)
                rg1 = objTarget.GetCellRange(intStRow, 1, intEdRow, 1)
                objTarget.MergedRanges.Add(rg1)
                rg1 = objTarget.GetCellRange(intStRow, 2, intEdRow, 2)
                objTarget.MergedRanges.Add(rg1)
                rg1 = objTarget.GetCellRange(intStRow, 3, intEdRow, 3)
                objTarget.MergedRanges.Add(rg1)
                rg1 = objTarget.GetCellRange(intStRow, 4, intEdRow, 4)
                objTarget.MergedRanges.Add(rg1)
            End If
        End If
    End Sub
End Module
