' Colours the rows of the flexMitu grid from the flag in column 14 and the code in column 16, then
' merges runs of equal column 0 text and draws a black line under each run. It also shows or hides
' a log window from a button. SetColor always ends by calling SetMerge_ORG, so the merges and
' borders are rebuilt after every recolouring. Both procedures read the grid cells directly and
' share no other state.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class frmMitu
    Inherits System.Windows.Forms.Form

    Sub SetColor() 'ADD 20131011

        '行色付
        Dim irow As Short
        Dim lCol As Short
        Dim cellRng As CellRange
        Dim style1 As CellStyle
        Dim style2 As CellStyle

        ' The grid stays hidden while every cell is restyled and merged, and is shown again only
        ' after SetMerge_ORG returns.
        Me.flexMitu.Visible = False

        'ADD 2013/07/26 ------------------------------------------------------------------------------START
        Dim i_sei As Short
        ' Row 0 is skipped here, so only data rows are coloured.
        For irow = 1 To Me.flexMitu.Rows.Count - 1

            ' Only a flag of 0 is checked against the column 16 code; a flag of 1 is handled by
            ' the whole-row rule further down.
            i_sei = CIntSafty(Me.flexMitu.Item(irow, 14)) '正規ラインチェック

            ' Column 16 picks the case. For 150 to 249 only column 6 is marked. For other codes of
            ' 100 or more, except 131 to 133 and 141 to 144, the whole row turns yellow.
            ' Everything else, including the excluded codes, marks column 6 only if the code is at
            ' least 1 and the row is not a duct block row. For example, 120 colours the full row,
            ' while 131 with a zero in column 6 colours only that cell red.
            If i_sei = 0 Then
                '< S:Mod 2019/11/26 -->
                If CIntSafty(Me.flexMitu.Item(irow, 16)) >= 150 And CIntSafty(Me.flexMitu.Item(irow, 16)) <= 249 Then
                    For lCol = 6 To 6
                        Me.flexMitu.Row = irow
                        Me.flexMitu.Col = lCol
                        ' Column 6 turns red when its value reads as zero and yellow otherwise.
                        ' The same test is repeated in the fallback branch below.
                        If CIntSafty(Me.flexMitu.Item(irow, 6)) = 0 Then
                            style1 = Me.flexMitu.Styles.Add("Red")
                            style1.BackColor = System.Drawing.Color.FromArgb(&HFF, &HC0, &HC0)
                            cellRng = Me.flexMitu.GetCellRange(irow, lCol, irow, lCol)
                            cellRng.Style = style1
                        Else
                            style2 = Me.flexMitu.Styles.Add("Yellow")
                            style2.BackColor = System.Drawing.Color.FromArgb(&HFF, &HFF, &HC0)
                            cellRng = Me.flexMitu.GetCellRange(irow, lCol, irow, lCol)
                            cellRng.Style = style2
                        End If
                    Next lCol
                ElseIf CIntSafty(Me.flexMitu.Item(irow, 16)) >= 100 And _
                        CIntSafty(Me.flexMitu.Item(irow, 16)) <> 131 And CIntSafty(Me.flexMitu.Item(irow, 16)) <> 132 And _
                        CIntSafty(Me.flexMitu.Item(irow, 16)) <> 133 And CIntSafty(Me.flexMitu.Item(irow, 16)) <> 141 And _
                        CIntSafty(Me.flexMitu.Item(irow, 16)) <> 142 And CIntSafty(Me.flexMitu.Item(irow, 16)) <> 143 And _
                        CIntSafty(Me.flexMitu.Item(irow, 16)) <> 144 Then
                    '>  -------------------------------------------------------------------
                    For lCol = 0 To Me.flexMitu.Cols.Count - 1
                        Me.flexMitu.Row = irow
                        Me.flexMitu.Col = lCol
                        style2 = Me.flexMitu.Styles.Add("Yellow")
                        style2.BackColor = System.Drawing.Color.FromArgb(&HFF, &HFF, &HC0)
                        cellRng = Me.flexMitu.GetCellRange(irow, lCol, irow, lCol)
                        cellRng.Style = style2
                    Next lCol
                Else
                    ' Codes below 100 and the excluded codes reach this point. A code of 0 or less
                    ' leaves the row unstyled.
                    If Not IsMituDuctBlockRow(irow) Then
                        If CIntSafty(Me.flexMitu.Item(irow, 16)) >= 1 Then
                            For lCol = 6 To 6
                                Me.flexMitu.Row = irow
                                Me.flexMitu.Col = lCol
                                If CIntSafty(Me.flexMitu.Item(irow, 6)) = 0 Then
                                    style1 = Me.flexMitu.Styles.Add("Red")
                                    style1.BackColor = System.Drawing.Color.FromArgb(&HFF, &HC0, &HC0)
                                    cellRng = Me.flexMitu.GetCellRange(irow, lCol, irow, lCol)
                                    cellRng.Style = style1
                                Else
                                    style2 = Me.flexMitu.Styles.Add("Yellow")
                                    style2.BackColor = System.Drawing.Color.FromArgb(&HFF, &HFF, &HC0)
                                    cellRng = Me.flexMitu.GetCellRange(irow, lCol, irow, lCol)
                                    cellRng.Style = style2
                                End If
                            Next lCol
                        End If
                    End If
                End If
                'S:> END ----------------------------------------------------------------------------------------------------
            End If


            ' This is separate from the column 16 rules, so a flag of 1 always makes the whole row
            ' yellow.
            If CIntSafty(Me.flexMitu.Item(irow, 14)) = 1 Then
                For lCol = 0 To Me.flexMitu.Cols.Count - 1
                    Me.flexMitu.Row = irow
                    Me.flexMitu.Col = lCol
                    style2 = Me.flexMitu.Styles.Add("Yellow")
                    style2.BackColor = System.Drawing.Color.FromArgb(&HFF, &HFF, &HC0)
                    cellRng = Me.flexMitu.GetCellRange(irow, lCol, irow, lCol)
                    cellRng.Style = style2
                Next lCol
            End If

        Next irow
        'ADD 2013/07/26 ------------------------------------------------------------------------------END


        '追加項目のマージ
        'デフォルトのマージ処理
        Call SetMerge_ORG()

        Me.flexMitu.Visible = True

    End Sub
    ''' <summary>
    ''' Walks the rows from the bottom up and closes a group each time the column 0 text changes.
    ''' The closed group spans from the row below the change down to the previous boundary, and it
    ''' is merged in both column 0 and column 2. For example, with 6 rows where rows 1 to 3 hold A
    ''' and rows 4 to 5 hold B, reaching row 3 merges rows 4 to 5, and reaching the header row 0
    ''' merges rows 1 to 3.
    ''' </summary>
    Sub SetMerge_ORG()

        '追加項目のマージ
        'デフォルトのマージ処理
        Dim irow As Short

        Dim cellRng As CellRange

        Dim check_str As String
        Dim start_col As Short
        Dim end_col As Short
        Dim start_row As Short
        Dim end_row As Short
        Dim icol As Short

        start_row = 0
        check_str = ""

        icol = 0
        start_col = 0
        end_col = 0
        start_row = 0
        end_row = 0
        Dim sr As Short
        Dim er As Short
        Dim sc As Short
        Dim ec As Short

        ' Custom mode merges only the ranges listed in MergedRanges. Clearing that list first
        ' keeps stale ranges from an earlier call from piling up.
        flexMitu.AllowMerging = AllowMergingEnum.Custom

        flexMitu.MergedRanges.Clear()

        'One Name がけ
        start_col = 0
        end_col = 0
        start_row = Me.flexMitu.Rows.Count
        end_row = Me.flexMitu.Rows.Count - 1
        For irow = Me.flexMitu.Rows.Count - 1 To 0 Step -1
            If check_str <> CStr(Me.flexMitu.Item(irow, 0)) Then
                sr = irow + 1
                er = end_row
                sc = start_col
                ec = end_col
                cellRng = Me.flexMitu.GetCellRange(sr, sc, er, ec)
                Me.flexMitu.MergedRanges.Add(cellRng)

                'Name がけ

                sc = 2
                ec = 2
                cellRng = Me.flexMitu.GetCellRange(sr, sc, er, ec)
                Me.flexMitu.MergedRanges.Add(cellRng)

                ' The row where the text changed becomes the lower edge of the next group up.
                end_row = irow
                check_str = CStr(Me.flexMitu.Item(irow, 0))
            End If
        Next irow

        '罫線
        For irow = Me.flexMitu.Rows.Count - 1 To 1 Step -1
            ' check_str is not reset, so it still holds the text left by the merge loop. A border
            ' is added on the bottom row of each group met while walking upward.
            If check_str <> CStr(Me.flexMitu.Item(irow, 0)) Then

                'セルの罫線
                Me.flexMitu.Rows(irow).StyleNew.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Horizontal
                ' Style here refers to the row style that StyleNew has just created, so the border
                ' colour goes onto that same custom style.
                Me.flexMitu.Rows(irow).Style.Border.Color = System.Drawing.Color.Black

                check_str = CStr(Me.flexMitu.Item(irow, 0))


            End If
        Next

    End Sub
    Private Sub cmdLogDisp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLogDisp.Click
        '>移動ログの呼び出し 移栽管理に移動管理を追加(2014/6/13) S:---------------------------
        If frmMituLog.Visible Then
            ' While the log window is visible, the button pushes it behind other windows instead
            ' of closing it.
            Call frmMituLog.SendToBack()
        Else
            ' The log window is shown with this form as its owner.
            Call frmMituLog.Show(Me)
        End If
        'E:-------------------------------------------------------------------------------------------

    End Sub
End Class
