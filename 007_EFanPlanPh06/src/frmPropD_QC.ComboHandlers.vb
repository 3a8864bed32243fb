Option Strict Off
Option Explicit On

Partial Public Class frmPropD_QC

    ' A changed elbow case (index 0) changes the duct capacity, so the duct-count lists are redone.
    Private Sub EL_Change(ByVal Index As Short)
        If Index = 0 Then Call DU_Change(0)
    End Sub

    Private Sub cboRoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.SelectedIndexChanged
        If Me.Tag <> "" Or cboRoom.SelectedIndex = -1 Then Exit Sub
        RoomComboChosen(cboRoom, lstRoomIDNew, txtRoom, lbl6, MintKobetu)
    End Sub

    Private Sub cboRoom_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.Validated
        RoomComboTyped(cboRoom, txtRoom, MintKobetu)
    End Sub

    ' スイッチ: the part chosen (OK writes it to the unit's row).
    Private Sub cboSW_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSW.SelectedIndexChanged
        If Me.Tag = "" And cboSW.SelectedIndex >= 0 Then mstrSWHinban = cboSW.Items.Item(cboSW.SelectedIndex)
    End Sub

    ' 局所: its notch is chosen only while the unit is used locally.
    Private Sub chkLocal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLocal.CheckedChanged
        If Me.Tag <> "" Then Exit Sub
        cboNotch_L.Enabled = chkLocal.Checked
    End Sub

    ' 電動シャッター takes two places of the duct case, so the duct-count lists are redone.
    Private Sub cmbSyat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSyat.SelectedIndexChanged
        If Me.Tag = "" Then Call DU_Change(0)
    End Sub

    Private Sub txtKeitou_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKeitou.KeyDown
        If e.KeyCode = Keys.Enter Then cboFloor.Focus()
    End Sub

End Class
