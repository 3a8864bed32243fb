Option Strict Off
Option Explicit On

Partial Public Class frmPropK

    ' Outline of the hood (length × width) in the preview.
    Private Sub DispImage(ByVal intSW As Short)
        DrawBoxPreview(picZukei, mintLength, mintWidth)
    End Sub

    ' 取付: A+B+C (optBox_0), A+B (optBox_1) or A (optBox_2): the connection rows (three per box) and
    ' size columns of the boxes fitted are shown, the others hidden (as Activated lays them out).
    Private Sub optBox_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBox_0.CheckedChanged, optBox_1.CheckedChanged, optBox_2.CheckedChanged
        Dim intBox As Short
        Dim i As Short
        If Me.Tag <> "" Or Not CType(sender, RadioButton).Checked Then Exit Sub
        intBox = IIf(optBox_0.Checked, 3, IIf(optBox_1.Checked, 2, 1))
        For i = 1 To flexSetuzoku.Rows.Count - 1
            flexSetuzoku.Rows(i).HeightDisplay = IIf(i <= intBox * 3, flexSetuzoku.Rows(0).HeightDisplay, 0)
        Next i
        For i = 1 To 3
            flexBoxSize.Cols(i).WidthDisplay = IIf(i <= intBox, 40, 0)
        Next i
    End Sub

    ' Box A has no 上下 distance (the grey "-" cell).
    Private Sub flexBoxSize_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexBoxSize.BeforeEdit
        If e.Row = BoxSizeRow.Distance And e.Col = BoxSizeCol.A Then e.Cancel = True
    End Sub

    ' Sizes are whole millimetres.
    Private Sub flexBoxSize_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexBoxSize.AfterEdit
        flexBoxSize.Item(e.Row, e.Col) = CIntSafty(CStr(flexBoxSize.Item(e.Row, e.Col) & ""))
    End Sub

    ' 接続解除/未使用 can be ticked only where Activated gave the cell a check box ("bool"); a blank cell stays blank.
    Private Sub flexSetuzoku_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexSetuzoku.AfterEdit
        Dim objStyle As C1.Win.C1FlexGrid.CellStyle = flexSetuzoku.GetCellStyle(e.Row, e.Col)
        If objStyle IsNot Nothing AndAlso objStyle.Name = "emp" Then flexSetuzoku.Item(e.Row, e.Col) = ""
    End Sub

    ' A click on a size cell opens its editor (as frmUnitSet's grids do); box A's 上下 (the grey "-") is not edited.
    Private Sub flexBoxSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexBoxSize.Click
        If flexBoxSize.Row < 1 Or flexBoxSize.Col < 1 Then Exit Sub
        If flexBoxSize.Row = BoxSizeRow.Distance And flexBoxSize.Col = BoxSizeCol.A Then Exit Sub
        flexBoxSize.StartEditing()
    End Sub

End Class
