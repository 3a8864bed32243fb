' Lets the equipment list be re-sorted by a chosen key, and shows the selected row's columns 8, 11
' and 12 in the preview label, one per line.
Option Strict Off
Option Explicit On

Partial Friend Class frmSymbolLabel
    Inherits System.Windows.Forms.Form

    '機器リストの並べ替え（並び順設定の SLevel_n）
    Public Sub flexKikiList_Sort(ByVal strKoumokuID As String)
        Call KikiList_SortBy(flexKikiList, strKoumokuID)
    End Sub

    '選択行が変わる時：プレビューに行の記号・品番・品名を表示する
    Private Sub flexKikiList_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles flexKikiList.RowColChange
        ' Rows below 1 are skipped, so the preview changes only when a data row is selected.
        If flexKikiList.Row < 1 Then Exit Sub
        With flexKikiList
            ' Appending an empty string turns a null cell into text before CStr and Trim are
            ' applied.
            lblLabel.Text = Trim(CStr(.Item(.Row, 8) & "")) & vbCrLf & Trim(CStr(.Item(.Row, 11) & "")) & vbCrLf & Trim(CStr(.Item(.Row, 12) & ""))
        End With
    End Sub

End Class
