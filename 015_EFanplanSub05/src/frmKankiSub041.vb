Option Strict Off
Option Explicit On

' フード・器具入力 (frmKankiSub04 cmdHoodAdd/cmdKiguAdd/cmdEdit). Plainest form: OK/キャンセル only;
' the hood/appliance fields are not written yet (open point).
Friend Class frmKankiSub041
    Inherits System.Windows.Forms.Form

    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

    Public Sub New()
        OK_Button = New System.Windows.Forms.Button
        Cancel_Button = New System.Windows.Forms.Button
        OK_Button.SetBounds(112, 60, 80, 26)
        OK_Button.Text = "OK"
        Cancel_Button.SetBounds(208, 60, 80, 26)
        Cancel_Button.Text = "ｷｬﾝｾﾙ"
        Me.Controls.Add(OK_Button)
        Me.Controls.Add(Cancel_Button)
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
        Me.ClientSize = New System.Drawing.Size(300, 96)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "フード・器具"
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
