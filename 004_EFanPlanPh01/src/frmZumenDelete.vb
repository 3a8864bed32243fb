''' <summary>
''' Asks how the last drawing is deleted. mintDeleteMethod is 1 when the rooms and equipment on it
''' go with it, 2 when only the drawing goes and its rooms are kept (moved to ZumenID 8 at save).
''' </summary>
Public Class frmZumenDelete

    Public mintDeleteMethod As Short

    '----------------------------------------------------------------------
    '   処理概要：OKボタンをクリックしたときの処理
    '----------------------------------------------------------------------
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If optMethod_2.Checked Then
            mintDeleteMethod = 2
        Else
            mintDeleteMethod = 1
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    '----------------------------------------------------------------------
    '   処理概要：Cancelボタンをクリックした時の処理
    '----------------------------------------------------------------------
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
