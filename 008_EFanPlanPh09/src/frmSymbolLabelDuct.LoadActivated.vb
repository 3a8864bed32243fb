' Builds and re-sorts the equipment list for the legend dialog and keeps the drawing repainted.
' Load marks Tag as "Initialize"; the first Activated then copies the global legend flags into the
' three checkboxes, builds the list with OK and Cancel disabled, and clears Tag. Because
' chkNotch_CheckedChanged acts only when Tag is empty, setting the checkboxes during startup does
' not trigger a second rebuild.
Option Strict Off
Option Explicit On

Partial Friend Class frmSymbolLabelDuct
    Inherits System.Windows.Forms.Form

    '機器リストの並べ替え（並び順設定の SLevel_n）
    Public Sub flexKikiList_Sort(ByVal strKoumokuID As String)
        Call KikiList_SortBy(flexKikiList, strKoumokuID)
    End Sub

    'フォームロード：初期設定し、最初の Activated で一度だけ一覧を作る
    Private Sub frmSymbolLabelDuct_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        InitiailizeControl()
        Me.Tag = "Initialize"
    End Sub

    '初回表示：チェック状態を凡例の設定から付け、機器リストを作る
    Private Sub frmSymbolLabelDuct_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        ' Activated fires each time the form regains focus, so only the first pass, while Tag is
        ' still "Initialize", builds the list.
        If Me.Tag <> "Initialize" Then Exit Sub
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        cmdOK.Enabled = False
        cmdCansel.Enabled = False
        chkNotch.Checked = (gintLegend_Notch_D = 1)
        chkHDColor.Checked = (gintLegend_HoodCLR_D = 1)
        chkHanreiBunri.Checked = (gintHanreiBunri = 1)
        KikiList_Set() '機器リストの中身を表示
        cmdOK.Enabled = True
        cmdCansel.Enabled = True
        Me.Tag = ""
        ' Row 0 is the header, so a count above 1 means at least one data row exists to select.
        If flexKikiList.Rows.Count > 1 Then
            mintKikiSet = 1
            flexKikiList.Row = 1
            flexKikiList.Focus()
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    'フォームの移動：隠れていた図面を描き直す
    Private Sub frmSymbolLabelDuct_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        ' leadMain is indexed by ZumenID - 1, so ZumenID must be 1 or more.
        frmMain.leadMain(L_W.ZumenID - 1).ForceRepaint()
    End Sub

    '機器リストのクリック：記号(7)・機器分類(8)以外の列は機器分類へ
    Private Sub flexKikiList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexKikiList.Click
        ' Example: a click in column 10 gives 3, which is neither 0 nor 1, so the cell moves to
        ' column 8.
        Select Case flexKikiList.Col - 7
            Case 0, 1
            Case Else
                flexKikiList.Col = 8
        End Select
    End Sub

    '凡例に風量設定を表示する：一覧を作り直し、記号を付け直す
    Private Sub chkNotch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNotch.CheckedChanged
        If Me.Tag <> "" Then Exit Sub
        gintLegend_Notch_D = IIf(chkNotch.Checked, 1, 0)
        mintKikiSet = 0
        KikiList_Set()
        ' The flag is 1 only while cmdKigou's click handler runs from here.
        mintNotchKigouSw = 1
        cmdKigou.PerformClick()
        mintNotchKigouSw = 0
        If flexKikiList.Rows.Count > 1 Then
            mintKikiSet = 1
            flexKikiList.Row = 1
        End If
    End Sub

    '並び順設定：選んだキーで機器リストを並べ替え、先頭行を選ぶ
    Private Sub cmdSort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSort.Click
        If frmSortSet.ShowDialog = DialogResult.OK Then
            Call flexKikiList_Sort(frmSortSet.mstrKoumokuID)
            flexKikiList.Row = 1
        End If
        frmSortSet.Dispose()
    End Sub

End Class
