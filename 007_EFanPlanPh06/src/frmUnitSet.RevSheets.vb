' Lets the user jump from the duct grid's part-ID column to an information view by closing this
' form, and opens past calculation sheets in modal windows. A double-click on that column asks for
' confirmation, passes the row's part ID to ZukeiSelectMode, and sets mintZyouhou to 2 before
' closing. When mintRevSw is 1, the user is also asked about the changes.
Partial Public Class frmUnitSet
    Inherits System.Windows.Forms.Form

    '---表示設定変数---

    Private Sub flexDuct_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexDuct.DoubleClick
        Dim sysCode As Short
        Dim intSwitch As Short
        Dim strMsg As String

        ' The clicked column index chooses the action, and only the BuzaiID column does anything.
        sysCode = sender.col

        intSwitch = sysCode

        Select Case intSwitch
            Case DuctIndex.BuzaiID
                strMsg = "情報ウィンドウを表示するには この画面を閉じる必要があります。" & vbCrLf & _
                    "情報ウィンドウを表示しますか？"

                ' DefaultButton2 makes No the default, so pressing Enter keeps the form open.
                If MsgBox(strMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, _
                     "情報ウィンドウの表示") = MsgBoxResult.No Then
                    Exit Sub
                End If

                If mintRevSw = 1 Then
                    strMsg = "現在表示されている内容は変更されたものです。" & vbCrLf & "変更を適用しますか？"
                    If MsgBox(strMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
                         "情報ウィンドウの表示") = MsgBoxResult.Yes Then
                    End If
                End If

                ' The grid's default indexer reads the part ID from the current row.
                Call ZukeiSelectMode(sender(sender.row, DuctIndex.BuzaiID))

                ' mintZyouhou is set before Close, so it holds 2 while the form closes.
                mintZyouhou = 2

                Me.Close()

        End Select
    End Sub

    '20180316 ダクト風量計算書を追加 過去の計算書の閲覧のため
    'ダクト風量計算書
    Private Sub cmdDuctAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDuctAll.Click
        '前面に表示
        frmRevDuctAll.ShowDialog()
        ' ShowDialog blocks until the sheet closes, and closing a modal form does not dispose it,
        ' so Dispose is called here.
        frmRevDuctAll.Dispose()

    End Sub

    'ダクト径決定計算書
    Private Sub cmdDuctKei_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDuctKei.Click
        '前面に表示
        frmRevDuct.ShowDialog()
        frmRevDuct.Dispose()

    End Sub

    '20180316 グリル選定を追加 過去の計算書の閲覧のため
    Private Sub cmdGlilAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGrilAll.Click
        '前面に表示
        frmRevGril.ShowDialog()
        frmRevGril.Dispose()
    End Sub


End Class
