' Builds a fixed-size modal dialog in code and reports the choice through two values the caller
' must read together. The back and go-on buttons both return DialogResult.OK, so only
' mintKyokuChk_OK tells them apart. Cancel does not touch that field, so after Cancel it still
' holds its previous value, which is 0 on a new instance.
Option Strict Off
Option Explicit On
''' <summary>
''' Asked on leaving the page when a local-ventilation row has no part number: back to the local
''' grid (mintKyokuChk_OK = 1), go on (OK, 0) or stay (Cancel).
''' </summary>
Public Class diaKyokuChk
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Left at 0 by default. Only cmdBack sets 1, and the Cancel path never writes it.
    ''' </summary>
    Public mintKyokuChk_OK As Short
    Friend WithEvents lblMsg As New System.Windows.Forms.Label
    Friend WithEvents cmdBack As New System.Windows.Forms.Button
    Friend WithEvents OK_Button As New System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As New System.Windows.Forms.Button

    Public Sub New()
        Me.Text = "局所換気の確認"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MaximizeBox = False : Me.MinimizeBox = False
        Me.ClientSize = New System.Drawing.Size(420, 110)
        lblMsg.SetBounds(12, 12, 396, 40)
        lblMsg.Text = "局所換気に品番が設定されていない行があります。"
        cmdBack.SetBounds(12, 70, 150, 28) : cmdBack.Text = "局所換気の設定に戻る"
        OK_Button.SetBounds(190, 70, 100, 28) : OK_Button.Text = "このまま進む"
        Cancel_Button.SetBounds(300, 70, 100, 28) : Cancel_Button.Text = "キャンセル"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lblMsg, cmdBack, OK_Button, Cancel_Button})
        ' Enter presses the go-on button and Escape presses the Cancel button, so the keyboard
        ' never chooses the back path.
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        mintKyokuChk_OK = 1
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        mintKyokuChk_OK = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
