' Pairs RA and SA rows inside each run of grid rows sharing a HontID and merges the first five
' columns over each such run; it also declares two enums that name grid column positions. The
' merge routine clears existing merged ranges first, so each call rebuilds the layout from the
' current cell values. It relies on rows with the same HontID being adjacent, because it finds
' groups by comparing each row with the one before it.
Option Strict Off
Option Explicit On
Partial Module basSub05
    Public Sub SetDataSheetMergeLocalKiki(ByVal objTarget As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim range1 As C1.Win.C1FlexGrid.CellRange
        Dim lngRow As Short
        Dim iBeforeHontID As Short
        Dim iHontID As Short
        Dim lngBefore As Short
        Dim lngTraget As Short
        Dim lngCount As Short
        Dim lngPlus As Short

        lngRow = 0
        lngBefore = 0
        iBeforeHontID = 0
        lngTraget = 0
        iHontID = 0
        lngPlus = 0

        ' Custom mode makes the grid merge only the ranges listed in MergedRanges, and clearing
        ' them stops merges from an earlier call from piling up.
        objTarget.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.None
        objTarget.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
        objTarget.MergedRanges.Clear()
        ' Seeding the previous HontID with row 1's own value keeps row 1 from counting as a group
        ' change; row 0 is never read.
        iBeforeHontID = 1
        If objTarget.Rows.Count > 1 Then
            iBeforeHontID = CIntSafty(objTarget.Item(1, LocalKikiIndex.HontID))
        End If
        For lngRow = 1 To objTarget.Rows.Count - 1
            iHontID = CIntSafty(objTarget.Item(lngRow, LocalKikiIndex.HontID))
            ' A new HontID drops any RA row still waiting, so an RA is never paired with an SA
            ' from another group.
            If iHontID <> iBeforeHontID Then
                lngBefore = 0
            End If
            ' An RA row with TanNo 0 becomes the pending partner; a later RA in the same group
            ' replaces it before any SA is reached.
            If objTarget.Item(lngRow, 15) = "RA" And CIntSafty(objTarget.Item(lngRow, LocalKikiIndex.TanNo)) = 0 Then
                lngBefore = lngRow
            End If
            If objTarget.Item(lngRow, 15) = "SA" And CIntSafty(objTarget.Item(lngRow, LocalKikiIndex.TanNo)) = 0 Then
                ' The SA is handled only when the previous row has the same HontID, so an SA that
                ' opens a group is left unchanged and visible.
                If iHontID = iBeforeHontID Then
                    lngTraget = lngRow
                    ' An SA with no pending RA before it pairs with itself, so its cells stay
                    ' the same and it stays visible.
                    If lngBefore = 0 Then
                        lngBefore = lngRow
                        objTarget.Item(lngBefore, 7) = objTarget.Item(lngTraget, 7)
                        objTarget.Item(lngTraget, 8) = objTarget.Item(lngBefore, 8)
                    Else
                        ' The RA row takes column 7 from the SA, and the SA takes column 8 from
                        ' the RA. The SA row is then given zero height, but it stays in the grid
                        ' and inside any merged range.
                        objTarget.Item(lngBefore, 7) = objTarget.Item(lngTraget, 7)
                        objTarget.Item(lngTraget, 8) = objTarget.Item(lngBefore, 8)
                        objTarget.Rows(lngTraget).HeightDisplay = 0
                    End If
                    ' Resetting both means each pending RA pairs with at most one SA.
                    lngBefore = 0
                    lngTraget = 0
                End If
            End If
            ' For example, with HontID 5 on rows 1 to 3 and 7 on row 4, row 4 gives start 1 and
            ' end 3, so columns 0 to 4 are merged over rows 1 to 3, and row 4 becomes the next
            ' start.
            If iHontID <> iBeforeHontID Then
                If lngPlus = 0 Then
                    lngPlus = 1
                End If
                lngCount = lngRow - 1
                ' A group of one row needs no merge.
                If lngPlus <> lngCount Then

                    range1 = objTarget.GetCellRange(lngPlus, 0, lngCount, 0)
                    objTarget.MergedRanges.Add(range1)

                    range1 = objTarget.GetCellRange(lngPlus, 1, lngCount, 1)
                    objTarget.MergedRanges.Add(range1)

                    range1 = objTarget.GetCellRange(lngPlus, 2, lngCount, 2)
                    objTarget.MergedRanges.Add(range1)

                    range1 = objTarget.GetCellRange(lngPlus, 3, lngCount, 3)
                    objTarget.MergedRanges.Add(range1)

                    range1 = objTarget.GetCellRange(lngPlus, 4, lngCount, 4)
                    objTarget.MergedRanges.Add(range1)
                End If
                lngPlus = lngRow
            End If
            iBeforeHontID = iHontID
        Next


        ' After the loop, lngRow is Rows.Count, so lngCount is the last row and closes the final
        ' group. With 6 rows, that range ends at row 5. A grid with only one data row gets no
        ' merge.
        If objTarget.Rows.Count > 2 Then
            lngCount = lngRow - 1
            If lngPlus = 0 Then
                lngPlus = 1
            End If
            If lngPlus <> lngCount Then

                range1 = objTarget.GetCellRange(lngPlus, 0, lngCount, 0)
                objTarget.MergedRanges.Add(range1)

                range1 = objTarget.GetCellRange(lngPlus, 1, lngCount, 1)
                objTarget.MergedRanges.Add(range1)


                range1 = objTarget.GetCellRange(lngPlus, 2, lngCount, 2)
                objTarget.MergedRanges.Add(range1)

                range1 = objTarget.GetCellRange(lngPlus, 3, lngCount, 3)
                objTarget.MergedRanges.Add(range1)

                range1 = objTarget.GetCellRange(lngPlus, 4, lngCount, 4)
                objTarget.MergedRanges.Add(range1)
                End If
        End If
    End Sub

    ''' <summary>
    ''' In_0 to In_19 run consecutively from 19 to 38, so In_n equals 19 + n.
    ''' </summary>
    Public Enum flexHoodIndex As Integer
        No = 0
        HoodID = 1
        HoodIDSub = 2
        HoodName = 3
        HoodName_S = 4
        HoodCode = 5
        HoodArea = 6
        HoodV = 7
        ToolNo = 8
        ToolID = 9
        ToolName = 10
        GasName = 11
        Q1 = 12
        Q2 = 13
        P3 = 14
        NeedQ_B = 15
        NeedQ_C = 16
        NeedQ_D = 17
        CalcSelect = 18
        In_0 = 19
        In_1 = 20
        In_2 = 21
        In_3 = 22
        In_4 = 23
        In_5 = 24
        In_6 = 25
        In_7 = 26
        In_8 = 27
        In_9 = 28
        In_10 = 29
        In_11 = 30
        In_12 = 31
        In_13 = 32
        In_14 = 33
        In_15 = 34
        In_16 = 35
        In_17 = 36
        In_18 = 37
        In_19 = 38
    End Enum

    ''' <summary>
    ''' In_0 to In_19 run from 27 to 46, so In_n equals 27 + n; the highest value is 69.
    ''' </summary>
    Public Enum flexRoomKIndex As Integer
        No = 0
        ID = 1
        IDSub = 2
        Floor = 3
        RoomName = 4
        HoodNo = 5
        HoodName = 6
        CalcCode = 7
        CalcCodeSub = 8
        CalcName = 9
        RoomArea = 10
        RoomHeight = 11
        RoomCapacity = 12
        NeedQ = 13
        Bikou = 14
        RoomID = 15
        FloorID = 16
        HontID = 17
        BuzaiID = 18
        HoodID = 19
        HoodIDSub = 20
        HoodCode = 21
        HoodArea = 22
        HoodV = 23
        ToolID = 24
        ToolName = 25
        CalcSelect = 26
        In_0 = 27
        In_1 = 28
        In_2 = 29
        In_3 = 30
        In_4 = 31
        In_5 = 32
        In_6 = 33
        In_7 = 34
        In_8 = 35
        In_9 = 36
        In_10 = 37
        In_11 = 38
        In_12 = 39
        In_13 = 40
        In_14 = 41
        In_15 = 42
        In_16 = 43
        In_17 = 44
        In_18 = 45
        In_19 = 46
        RASA_Sw = 47
        KikiQ_Effect = 48
        Judge_Sw = 49
        Judge_Kekka = 50
        OutPage = 51
        KeitouNo = 52
        Hinban = 53
        SelectNotch = 54
        Daisu = 55
        Comment = 56
        ' Appended: the local-ventilation sheets (basExcel.15/18/19, basSub05.4) use these columns.
        ItemName = 57
        FanNo = 58
        EIName = 59
        SheetNo = 60
        Name = 61
        KText = 62
        Mat = 63
        KanriMessage = 64
        Qoa_Siyou = 65
        Qoa_System = 66
        KikiName = 67
        RowNo = 68
        ProperCapaStr = 69
    End Enum

End Module
