' Shows a list of part numbers stored for the owner's unit and adds, renumbers or removes one part
' in the owner's selected-parts grid. The dialog must be shown with a frmPropD_PAC as its Owner,
' because both handlers cast Owner to reach mstrHinban and flexSelectBuzai. On load, gintKisyuNo
' is read after IsPAC runs, and the list is filled through the shared gcmdMst command. OK then
' writes the chosen part and count back into the grid.
Option Strict Off
Option Explicit On
''' <summary>
''' 空調部材（呼び出し側が使うメンバーだけの最も簡単なフォーム）: 部材追加・編集 of the PAC dialog's selected parts
''' </summary>
Friend Class frmPACBuzai
    Inherits System.Windows.Forms.Form

    Public mintAutoMode As Short
    Public lstBuzai As New ListBox
    Public txtNum As New TextBox
    Public WithEvents OK_Button As New Button
    Public WithEvents Cancel_Button As New Button

    Public Sub New()
        MyBase.New()
        Me.Text = "空調部材"
        OK_Button.Text = "OK" : OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK : OK_Button.SetBounds(100, 200, 75, 23)
        Cancel_Button.Text = "ｷｬﾝｾﾙ" : Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel : Cancel_Button.SetBounds(190, 200, 75, 23)
        Me.AcceptButton = OK_Button : Me.CancelButton = Cancel_Button
        lstBuzai.SetBounds(12, 12, 250, 150) : txtNum.SetBounds(12, 170, 60, 20) : txtNum.Text = "1"
        Me.Controls.AddRange(New Control() {lstBuzai, txtNum, OK_Button, Cancel_Button})
    End Sub

    ' The parts of the dialog's unit (its owner frmPropD_PAC): tbl_Buzai_20 for kind 41, tbl_Buzai_30 for kind 51.
    Private Sub frmPACBuzai_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strHinban As String = CType(Me.Owner, frmPropD_PAC).mstrHinban
        Call IsPAC(GetKikiFlg_N(strHinban))
        ' Any other kind leaves the list empty and runs no query.
        If gintKisyuNo <> 41 And gintKisyuNo <> 51 Then Exit Sub
        ' For example, kind 51 reads tbl_Buzai_30, and the trimmed part number fills the ?
        ' parameter.
        gcmdMst.CommandText = "select Bu_Hinban from tbl_Buzai_" & IIf(gintKisyuNo = 41, "20", "30") & " WHERE Hinban=? ORDER BY Bu_Hinban"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        gdbRDMst = gcmdMst.ExecuteReader
        Do While gdbRDMst.Read()
            ' The value is trimmed before the duplicate check, so part numbers that differ only by
            ' padding are listed once.
            If Not lstBuzai.Items.Contains(Trim(gdbRDMst(0).ToString)) Then lstBuzai.Items.Add(Trim(gdbRDMst(0).ToString))
        Loop
        ' gcmdMst and gdbRDMst are shared, so the reader is closed and the parameters are cleared
        ' for the next user.
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Sub

    ' OK: the part chosen goes into the dialog's selected parts with the number given (部材, 30); a part already
    ' there takes the new number, 0 takes it out.
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim flex As C1.Win.C1FlexGrid.C1FlexGrid = CType(Me.Owner, frmPropD_PAC).flexSelectBuzai
        Dim r As Integer
        If lstBuzai.SelectedIndex < 0 Then Exit Sub
        ' This is an exact, non-wrapping search of column 4 from row 1, and -1 means the part is
        ' not yet listed.
        r = flex.FindRow(lstBuzai.Text, 1, 4, False, True, False)
        If r < 0 Then
            If CIntSafty(txtNum.Text) <= 0 Then Exit Sub
            flex.Rows.Count = flex.Rows.Count + 1
            r = flex.Rows.Count - 1
            ' Both index columns take the new row number: with 4 rows, the count becomes 5 and r
            ' is 4.
            flex.Item(r, 0) = r : flex.Item(r, 1) = r : flex.Item(r, 2) = "部材" : flex.Item(r, 3) = 30
            flex.Item(r, 4) = lstBuzai.Text
            flex.Item(r, 5) = SetHinmei(lstBuzai.Text)
        ElseIf CIntSafty(txtNum.Text) <= 0 Then
            flex.Rows.Remove(r)
            Exit Sub
        End If
        ' Both a new row and an existing row reach this line, so column 6 takes the count in
        ' either case.
        flex.Item(r, 6) = CIntSafty(txtNum.Text)
    End Sub

End Class
