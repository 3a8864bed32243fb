' Edits the auxiliary-line pitch held in BaseLine.HozyoPit. Load shows the stored value and OK
' checks the text before writing it back. OK_Button has no DialogResult of its own, so the form
' stays open on bad input and closes only when the handler sets DialogResult.
Option Strict Off
Option Explicit On
''' <summary>
''' 補助線ピッチ（呼び出し側が使うメンバーだけの最も簡単なフォーム）。基準線からの補助線の間隔（mm、0 は 910mm）を
''' BaseLine.HozyoPit に入れる。OK で書き、ｷｬﾝｾﾙ では変えない（補助線ON の取消は frmMain が戻す）。
''' </summary>
Friend Class frmHozyoPit
    Inherits System.Windows.Forms.Form

    Public WithEvents OK_Button As New Button
    Public WithEvents Cancel_Button As New Button
    Public lblPit As New Label
    Public txtPit As New TextBox

    Public Sub New()
        MyBase.New()
        Me.Text = "補助線ピッチ"
        OK_Button.Text = "OK" : OK_Button.SetBounds(100, 200, 75, 23)
        Cancel_Button.Text = "ｷｬﾝｾﾙ" : Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel : Cancel_Button.SetBounds(190, 200, 75, 23)
        Me.AcceptButton = OK_Button : Me.CancelButton = Cancel_Button
        Me.Controls.AddRange(New Control() {OK_Button, Cancel_Button})
        lblPit.Text = "補助線間隔(mm)" : lblPit.SetBounds(20, 80, 110, 20)
        txtPit.SetBounds(140, 78, 80, 19) : txtPit.TextAlign = HorizontalAlignment.Right
        Me.Controls.AddRange(New Control() {lblPit, txtPit})
        Me.ClientSize = New System.Drawing.Size(285, 235)
    End Sub

    Private Sub frmHozyoPit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A stored 0 is shown as 910, so pressing OK without editing writes 910.
        If BaseLine.HozyoPit = 0 Then txtPit.Text = "910" Else txtPit.Text = CStr(BaseLine.HozyoPit)
        Me.ActiveControl = txtPit : txtPit.SelectAll()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' IsNumeric stops text like "12ab" that Val would read as 12. The range keeps the value
        ' within a Short, so 0 or 40000 shows the message and leaves the form open.
        If Not IsNumeric(txtPit.Text) OrElse Val(txtPit.Text) < 1 OrElse Val(txtPit.Text) > 32767 Then
            MsgBox("補助線間隔を 1～32767mm で入力して下さい。", MsgBoxStyle.Exclamation, Me.Text)
            txtPit.Focus()
            Exit Sub
        End If
        BaseLine.HozyoPit = CIntSafty(txtPit.Text)
        ' The dialog closes as OK only here, after the value has been stored.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
