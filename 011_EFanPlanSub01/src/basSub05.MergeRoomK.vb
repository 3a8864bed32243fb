' Groups consecutive grid rows that share the same value in the ID column and merges the room
' number, room name, room finish and hood columns (0, 3, 4 and 9) across each group. It then hides
' sub-hood rows. Grouping is a single pass that closes a group whenever the ID changes, and the
' last open group is closed after the loop.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basSub05

    ''' <summary>
    ''' 複合部屋の室毎にマージをセット
    ''' </summary>
    ''' <param name="objTarget">対象グリッド</param>
    ''' <remarks></remarks>
    Public Sub SetDataSheetMergeRoomK(ByVal objTarget As C1FlexGrid)

        Dim cellMerge As CellRange
        Dim intPointer As Short

        Dim intStartRow As Short
        Dim intEndRow As Short

        Dim iReLastID As Short
        Dim iReCurrID As Short

        intStartRow = 0
        intEndRow = 0

        intPointer = 0

        objTarget.AllowMerging = AllowMergingEnum.None

        objTarget.AllowMerging = AllowMergingEnum.Custom
        ' Clearing first drops ranges left by an earlier call, so running this again after the
        ' data changes rebuilds the merges rather than adding to them.
        objTarget.MergedRanges.Clear()

        '部屋コード確認
        With objTarget
            iReLastID = 1
            If .Rows.Count > 1 Then
                ' Row 1's ID seeds the comparison so row 1 never counts as a change; row 0 is
                ' never part of any range.
                iReLastID = CIntSafty(.Item(1, flexRoomKIndex.ID))
            End If
            For intPointer = 1 To .Rows.Count - 1
                iReCurrID = CIntSafty(.Item(intPointer, flexRoomKIndex.ID))
                ' A change of ID closes the group that ended on the previous row; intStartRow is
                ' still 0 only for the first group, which begins at row 1.
                If iReCurrID <> iReLastID Then
                    If intStartRow = 0 Then intStartRow = 1
                    ' A one-row group ends with start equal to end and gets no merge.
                    intEndRow = intPointer - 1

                    '部屋番号範囲チェック
                    If intStartRow <> intEndRow Then
                        '部屋番号
                        cellMerge = .GetCellRange(intStartRow, 0, intEndRow, 0)
                        objTarget.MergedRanges.Add(cellMerge)
                        '室名
                        cellMerge = .GetCellRange(intStartRow, 3, intEndRow, 3)
                        objTarget.MergedRanges.Add(cellMerge)
                        '室仕上げ
                        cellMerge = .GetCellRange(intStartRow, 4, intEndRow, 4)
                        objTarget.MergedRanges.Add(cellMerge)

                        'フード
                        cellMerge = .GetCellRange(intStartRow, 9, intEndRow, 9)
                        objTarget.MergedRanges.Add(cellMerge)
                    End If
                    intStartRow = intPointer
                End If
                iReLastID = iReCurrID
            Next

            If .Rows.Count > 2 Then
                ' After the loop intPointer equals Rows.Count, so the last group runs to the final
                ' row. For example, IDs 5,5,7,7 in rows 1–4 give rows 1–2 merged at the change on
                ' row 3, and rows 3–4 merged here.
                intEndRow = intPointer - 1
                If intStartRow = 0 Then intStartRow = 1
                '部屋番号範囲チェック
                If intStartRow <> intEndRow Then
                    '部屋番号
                    cellMerge = .GetCellRange(intStartRow, 0, intEndRow, 0)
                    objTarget.MergedRanges.Add(cellMerge)
                    '室名
                    cellMerge = .GetCellRange(intStartRow, 3, intEndRow, 3)
                    objTarget.MergedRanges.Add(cellMerge)
                    '室仕上げ
                    cellMerge = .GetCellRange(intStartRow, 4, intEndRow, 4)
                    objTarget.MergedRanges.Add(cellMerge)

                    'フード
                    cellMerge = .GetCellRange(intStartRow, 9, intEndRow, 9)
                    objTarget.MergedRanges.Add(cellMerge)
                End If
            End If

            For intPointer = 1 To .Rows.Count - 1
                If CLngSafty(.Item(intPointer, flexRoomKIndex.HoodIDSub)) > 0 Then
                    ' Rows with a positive HoodIDSub stay in the grid but get zero display height,
                    ' which hides them without removing them.
                    .Rows.Item(intPointer).HeightDisplay = 0
                End If
            Next
        End With

    End Sub

End Module
