Option Strict Off
Option Explicit On

Partial Friend Class frmSymbolLabel
    Inherits System.Windows.Forms.Form

    '上へ移動／下へ移動：選択した行（複数行可）を一行動かす（押したボタンの名前で向きを決める）
    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click, cmdDown.Click
        Dim intSelUpRow As Short
        Dim intSelDnRow As Short

        With flexKikiList
            If .Rows.Count = 1 Then
                Call MsgBox("移動できるデータがありません。", MsgBoxStyle.Information, "データ入れ替え")
                Exit Sub
            End If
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

    '記号再付与：行の順に記号 A～Z,a～z を付け直す（同じ品番・種類の行は同じ記号、風量設定・フード色を表示する時はそれも同じ行）
    Private Sub cmdKigou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKigou.Click
        Dim stMojiArr As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
        Dim strMoji As String
        Dim intI As Short
        Dim intJ As Short
        Dim intK As Short

        If mintNotchKigouSw <> 1 Then
            If MsgBox("記号を再度設定しなおします。" & vbCrLf & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "シンボルラベル作成") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        With flexKikiList
            For intJ = 1 To .Rows.Count - 1
                .SetData(intJ, 8, "")
            Next intJ
            intI = 1
            For intJ = 1 To .Rows.Count - 1
                Select Case CStr(.Item(intJ, 22))
                    Case "D", "E", "F", "A"
                        If Trim(CStr(.Item(intJ, 8))) = "" Then
                            strMoji = Mid(stMojiArr, intI, 1)
                            .Item(intJ, 8) = strMoji
                            For intK = intJ + 1 To .Rows.Count - 1
                                If CStr(.Item(intK, 11)) = CStr(.Item(intJ, 11)) And CStr(.Item(intK, 18)) = CStr(.Item(intJ, 18)) Then
                                    If (gintLegend_Notch_D <> 1 Or CIntSafty(.Item(intK, 33)) = CIntSafty(.Item(intJ, 33))) And _
                                       (gintLegend_HoodCLR_D <> 1 Or Trim(CStr(.Item(intK, 36))) = Trim(CStr(.Item(intJ, 36)))) Then
                                        .Item(intK, 8) = strMoji
                                    End If
                                End If
                            Next intK
                            intI = intI + 1
                            If intI > 52 Then Exit Sub
                        End If
                End Select
            Next intJ
        End With
    End Sub

    '並べ替えの後：複数行の選択は現在行だけにする
    Private Sub flexKikiList_AfterSort(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.SortColEventArgs) Handles flexKikiList.AfterSort
        If flexKikiList.RowSel <> flexKikiList.Row Then flexKikiList.RowSel = flexKikiList.Row
    End Sub

    '見出しクリックの並べ替え：空のセルを NullComparer の順に並べる
    Private Sub flexKikiList_BeforeSort(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.SortColEventArgs) Handles flexKikiList.BeforeSort
        eventArgs.Cancel = True
        Call flexKikiList.Sort(New basSortNullComper.NullComparer(flexKikiList, eventArgs))
        flexKikiList.ShowSortAt(eventArgs.Order, eventArgs.Col)
    End Sub

End Class
