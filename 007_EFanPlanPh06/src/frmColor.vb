Option Strict Off
Option Explicit On
''' <summary>
''' 色選択 of a propeller fan (frmHinSelect, a part whose MstHinS0New row has a CRType): the colours of its
''' colour type (MstHinS7.CRMainPN, the suffix the part number takes), filled by SetColor with the part's own
''' colour chosen. The caller reads cboColor.Text after OK.
''' </summary>
Public Class frmColor

    Private Sub frmColor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The caller hands the part number in lblHinban ("品番：" & part number).
        Call SetColor(Trim(Replace(lblHinban.Text, "品番：", "")), cboColor)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
