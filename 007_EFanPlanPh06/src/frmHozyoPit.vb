Option Strict Off
Option Explicit On
''' <summary>
''' 補助線ピッチ（呼び出し側が使うメンバーだけの最も簡単なフォーム）
''' </summary>
Friend Class frmHozyoPit
    Inherits System.Windows.Forms.Form

    Public WithEvents OK_Button As New Button
    Public WithEvents Cancel_Button As New Button

    Public Sub New()
        MyBase.New()
        Me.Text = "補助線ピッチ"
        OK_Button.Text = "OK" : OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK : OK_Button.SetBounds(100, 200, 75, 23)
        Cancel_Button.Text = "ｷｬﾝｾﾙ" : Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel : Cancel_Button.SetBounds(190, 200, 75, 23)
        Me.AcceptButton = OK_Button : Me.CancelButton = Cancel_Button
        Me.Controls.AddRange(New Control() {OK_Button, Cancel_Button})
    End Sub

End Class
