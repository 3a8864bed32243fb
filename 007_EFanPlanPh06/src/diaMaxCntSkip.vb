' Asks whether to go on when the count of ventilation devices has reached the limit. The caller
' sets msngMAX_a and mstrNGArea before showing the form, because Load builds the message from
' them. Afterwards mintCntSkip_OK holds 2 after OK and 0 after Cancel or closing.
Option Strict Off
Option Explicit On
''' <summary>
''' 確認（呼び出し側が使うメンバーだけの最も簡単なフォーム）
''' </summary>
Friend Class diaMaxCntSkip
    Inherits System.Windows.Forms.Form

    Public msngMAX_a As Single
    Public mstrNGArea As String
    Public mintCntSkip_OK As Short
    Public WithEvents OK_Button As New Button
    Public WithEvents Cancel_Button As New Button
    Private lblMsg As New Label

    Public Sub New()
        MyBase.New()
        Me.Text = "確認"
        OK_Button.Text = "OK" : OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK : OK_Button.SetBounds(100, 200, 75, 23)
        Cancel_Button.Text = "ｷｬﾝｾﾙ" : Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel : Cancel_Button.SetBounds(190, 200, 75, 23)
        Me.AcceptButton = OK_Button : Me.CancelButton = Cancel_Button
        lblMsg.SetBounds(12, 12, 360, 170)
        Me.ClientSize = New System.Drawing.Size(384, 240)
        Me.Controls.AddRange(New Control() {lblMsg, OK_Button, Cancel_Button})
    End Sub

    ' The areas over the limit; OK goes on (mintCntSkip_OK 2), Cancel stays.
    Private Sub diaMaxCntSkip_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Reset on every load so a 2 left from an earlier showing never carries over; only the OK
        ' click sets it again.
        mintCntSkip_OK = 0
        ' An empty mstrNGArea drops the area prefix, so the message then starts straight at 換気機器.
        lblMsg.Text = IIf(mstrNGArea = "", "", mstrNGArea & " の") & "換気機器の数が上限（" & CStr(msngMAX_a) & "）以上です。" & vbCrLf & vbCrLf & "このまま進みますか？"
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' OK_Button's DialogResult already closes the form, so this handler only records the
        ' choice.
        mintCntSkip_OK = 2
    End Sub

End Class
