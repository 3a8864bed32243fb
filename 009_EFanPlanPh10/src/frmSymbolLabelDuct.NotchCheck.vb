' Toggling the notch check box stores the choice in a global flag, rebuilds the equipment list,
' runs the symbol command, then puts the grid's current row on row 1.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmSymbolLabelDuct
    Inherits System.Windows.Forms.Form

    Private Sub chkNotch_CheckedChanged(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) Handles chkNotch.CheckedChanged

        ' A non-empty Tag makes the handler do nothing.
        If Me.Tag <> "" Then Exit Sub


        If chkNotch.Checked = False Then
            gintLegend_Notch_D = 0
        Else
            gintLegend_Notch_D = 1
        End If


        mintKikiSet = 0

        KikiList_Set() '機器リストセット

        ' The flag is 1 only while the synchronous PerformClick runs, so the symbol handler can
        ' tell this call apart.
        mintNotchKigouSw = 1
        cmdKigou.PerformClick() '記号を実行するコマンドボタンをクリック
        mintNotchKigouSw = 0

        ' Moving to row 2 or 0 first makes the move to row 1 a real row change; with one row,
        ' cancel runs unless ZumenID is 1.
        If flexKikiList.Rows.Count > 2 Then
            flexKikiList.Row = 2
            mintKikiSet = 1 'キー移動はkyList_Enterイベントを発生させない

            flexKikiList.Row = 1
            flexKikiList.Focus()
        ElseIf flexKikiList.Rows.Count = 1 Then
            If L_W.ZumenID = 1 Then
            Else
                Call cmdCansel_Click(cmdCansel, New System.EventArgs())
            End If
        Else
            flexKikiList.Row = 0
            mintKikiSet = 1 'キー移動はkyList_Enterイベントを発生させない

            flexKikiList.Row = 1
            flexKikiList.Focus()
        End If
    End Sub

End Class
