' Merges grid cells vertically across runs of rows that share a hood ID, and handles input on the
' room form: digit filtering and recalculation for the three txtIn boxes, opening the floor list,
' and filling fields from a room picked in a dialog. Row 0 is skipped, and only adjacent rows with
' equal hood IDs are grouped. Calc_Q reruns on every txtIn text change, including the ones
' cmdRoom_Click makes.
Imports C1.Win.C1FlexGrid
Partial Public Class frmKankiSub04
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks rows from 1 and closes a run each time the hood ID changes. Runs of two or more rows
    ''' get columns 0, 3, 4, 6, 7, 15 and 17 merged. For example, IDs A,A,B,B,B in rows 1 to 5 merge
    ''' rows 1 to 2 inside the loop and rows 3 to 5 after it.
    ''' </summary>
    Public Sub SetDataSheetMerge(ByVal objTarget As C1FlexGrid)
        Dim rCellRange As CellRange

        Dim nHoodIDNew As Short
        Dim nHoodID As Short
        Dim nRow As Short
        Dim nStart As Short
        Dim nEnd As Short

        nRow = 0
        nStart = 0
        nEnd = 0

        nHoodIDNew = 0
        nHoodID = 0

        objTarget.AllowMerging = AllowMergingEnum.None
        ' In Custom mode the grid merges only the ranges listed in MergedRanges.
        objTarget.AllowMerging = AllowMergingEnum.Custom

        ' Clearing first keeps repeated calls from piling up ranges from an earlier layout.
        objTarget.MergedRanges.Clear()

        'Find first hood id
        nHoodID = 1
        ' With only row 0 present the loop never runs, so the starting value of 1 is not used.
        If objTarget.Rows.Count > 1 Then
            nHoodID = CIntSafty(objTarget.Item(1, flexHoodIndex.HoodID))
        End If

        For nRow = 1 To objTarget.Rows.Count - 1
            nHoodIDNew = CIntSafty(objTarget.Item(nRow, flexHoodIndex.HoodID))

            ' A changed ID means the previous run ended on the row above.
            If nHoodIDNew <> nHoodID Then
                ' The first run starts at row 1, since nStart is still 0 until a run closes.
                If nStart = 0 Then nStart = 1
                nEnd = nRow - 1
                ' A run of one row needs no merge.
                If nStart <> nEnd Then

                    rCellRange = objTarget.GetCellRange(nStart, 0, nEnd, 0)
                    objTarget.MergedRanges.Add(rCellRange)

                    rCellRange = objTarget.GetCellRange(nStart, 3, nEnd, 3)
                    objTarget.MergedRanges.Add(rCellRange)

                    rCellRange = objTarget.GetCellRange(nStart, 4, nEnd, 4)
                    objTarget.MergedRanges.Add(rCellRange)

                    rCellRange = objTarget.GetCellRange(nStart, 6, nEnd, 6)
                    objTarget.MergedRanges.Add(rCellRange)

                    rCellRange = objTarget.GetCellRange(nStart, 7, nEnd, 7)
                    objTarget.MergedRanges.Add(rCellRange)

                    rCellRange = objTarget.GetCellRange(nStart, 15, nEnd, 15)
                    objTarget.MergedRanges.Add(rCellRange)

                    rCellRange = objTarget.GetCellRange(nStart, 17, nEnd, 17)
                    objTarget.MergedRanges.Add(rCellRange)
                End If
                ' The current row opens the next run.
                nStart = nRow
            End If

            nHoodID = nHoodIDNew
        Next

        ' After the For loop nRow equals Rows.Count, so nEnd is the last row. This closes the
        ' final run, which the loop itself never closes.
        If objTarget.Rows.Count > 2 Then
            nEnd = nRow - 1
            If nStart = 0 Then nStart = 1
            If nStart <> nEnd Then

                rCellRange = objTarget.GetCellRange(nStart, 0, nEnd, 0)
                objTarget.MergedRanges.Add(rCellRange)

                rCellRange = objTarget.GetCellRange(nStart, 3, nEnd, 3)
                objTarget.MergedRanges.Add(rCellRange)

                rCellRange = objTarget.GetCellRange(nStart, 4, nEnd, 4)
                objTarget.MergedRanges.Add(rCellRange)

                rCellRange = objTarget.GetCellRange(nStart, 6, nEnd, 6)
                objTarget.MergedRanges.Add(rCellRange)

                rCellRange = objTarget.GetCellRange(nStart, 7, nEnd, 7)
                objTarget.MergedRanges.Add(rCellRange)

                rCellRange = objTarget.GetCellRange(nStart, 15, nEnd, 15)
                objTarget.MergedRanges.Add(rCellRange)

                rCellRange = objTarget.GetCellRange(nStart, 17, nEnd, 17)
                objTarget.MergedRanges.Add(rCellRange)
            End If
        End If
    End Sub

    Private Sub txtIn_0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
    txtIn_2.KeyPress, txtIn_0.KeyPress, txtIn_1.KeyPress
        ' Lets through only digits, Backspace and the period. Setting Handled drops any other key.
        If Not ((e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c) OrElse e.KeyChar = CChar(vbBack) OrElse
    e.KeyChar = CChar(".")) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtIn_0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    txtIn_2.TextChanged, txtIn_0.TextChanged, txtIn_1.TextChanged
        If Tag <> "" Then 'Is there a change in data
        End If

        ' Any edit, typed or assigned in code, recalculates.
        Call Calc_Q()

    End Sub

    Private Sub cboFloor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFloor.Click
        ' A click opens the list straight away.
        If cboFloor.DroppedDown = False Then
            cboFloor.DroppedDown = True
        End If
    End Sub

    Private Sub cboFloor_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFloor.KeyUp
        ' Space also opens the list from the keyboard.
        Select Case CShort(e.KeyCode)
            Case Keys.Space
                If cboFloor.DroppedDown = False Then
                    cboFloor.DroppedDown = True
                End If
        End Select
    End Sub

    Private Sub cmdRoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRoom.Click
        Dim nRow As Short = 0

        If frmRoom.ShowDialog() = Windows.Forms.DialogResult.OK Then
            nRow = frmRoom.flexRoom.Row
            ' Floor IDs count from 1 and combo indexes from 0, so ID 3 selects index 2.
            cboFloor.SelectedIndex = CIntSafty(frmRoom.flexRoom.Item(nRow, flexRoomTextMatrixIndex.ID)) - 1
            txtRoomName.Text = Trim(frmRoom.flexRoom.Item(nRow, 6))
            txtIn_0.Text = CSngSafty(frmRoom.flexRoom.Item(nRow, flexRoomTextMatrixIndex.RoomArea))
            txtIn_1.Text = CSngSafty(frmRoom.flexRoom.Item(nRow, flexRoomTextMatrixIndex.RoomHeight))
            ' The chosen room's ID is kept in the button's Tag.
            cmdRoom.Tag = CIntSafty(frmRoom.flexRoom.Item(nRow, flexRoomTextMatrixIndex.RoomID))
            txtIn_0.Focus()
        End If
        ' The dialog is disposed whether or not it returned OK.
        frmRoom.Dispose()

    End Sub

End Class
