' Lets the user reorder the rows of flexKikiList. One handler serves both move buttons and shifts
' the selected block of rows by one. The sort events replace the grid's own header sort with
' NullComparer and afterwards reduce a multi-row selection to the current row. Row 0 is the
' header, so data rows start at 1.
Option Strict Off
Option Explicit On

Partial Friend Class frmSymbolLabel
    Inherits System.Windows.Forms.Form
    '008 の同じフォーム（凡例ラベル作成）もこのファイルをリンクする

    '上へ移動／下へ移動：選択した行（複数行可）を一行動かす（押したボタンの名前で向きを決める）
    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click, cmdDown.Click
        Dim intSelUpRow As Short
        Dim intSelDnRow As Short

        With flexKikiList
            If .Rows.Count = 1 Then
                Call MsgBox("移動できるデータがありません。", MsgBoxStyle.Information, "データ入れ替え")
                Exit Sub
            End If
            ' Row and RowSel can come in either order depending on the drag direction, so the
            ' smaller one becomes the top of the block and the larger one the bottom.
            intSelUpRow = IIf(.Row < .RowSel, .Row, .RowSel)
            intSelDnRow = IIf(.Row < .RowSel, .RowSel, .Row)
            If eventSender.name = "cmdUp" Then
                If intSelUpRow <= 1 Then
                    Call MsgBox("これ以上 上に移動できません。", MsgBoxStyle.Information, "データ入れ替え")
                    Exit Sub
                End If
                '上の一行を選択範囲の下へ
                .Rows.Move(intSelUpRow - 1, intSelDnRow)
                .Row = intSelUpRow - 1
                .RowSel = intSelDnRow - 1
            Else
                If intSelDnRow >= .Rows.Count - 1 Then
                    Call MsgBox("これ以上 下に移動できません。", MsgBoxStyle.Information, "データ入れ替え")
                    Exit Sub
                End If
                '下の一行を選択範囲の上へ
                .Rows.Move(intSelDnRow + 1, intSelUpRow)
                .Row = intSelUpRow + 1
                .RowSel = intSelDnRow + 1
            End If
            Call .Focus()
        End With
    End Sub

    '並べ替えの後：複数行の選択は現在行だけにする
    Private Sub flexKikiList_AfterSort(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.SortColEventArgs) Handles flexKikiList.AfterSort
        If flexKikiList.RowSel <> flexKikiList.Row Then flexKikiList.RowSel = flexKikiList.Row
    End Sub

    '見出しクリックの並べ替え：空のセルを NullComparer の順に並べる
    Private Sub flexKikiList_BeforeSort(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.SortColEventArgs) Handles flexKikiList.BeforeSort
        ' The built-in sort is cancelled here, so the sort glyph has to be set by hand after the
        ' custom sort.
        eventArgs.Cancel = True
        Call flexKikiList.Sort(New basSortNullComper.NullComparer(flexKikiList, eventArgs))
        flexKikiList.ShowSortAt(eventArgs.Order, eventArgs.Col)
    End Sub

End Class
