''' <summary>
''' 回復用データ保存間隔設定: the interval in minutes at which the planning program saves its
''' recovery data (gIni.intAutoSaveInterval).
''' </summary>
Public Class frmAutoSaveTime

    Private Sub frmAutoSaveTime_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If Me.Tag = "Initialize" Then
            ' A stored value outside the box's range is shown at the nearest limit.
            numInterval.Value = Math.Max(numInterval.Minimum, Math.Min(numInterval.Maximum, gIni.intAutoSaveInterval))
            numInterval.Focus()
            Me.Tag = ""
        End If
    End Sub

    Private Sub frmAutoSaveTime_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.KeyPreview = True
        Me.Tag = "Initialize"
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Dim strMsg As String = ""

        strMsg = "回復用データの保存間隔を変更をします。よろしいですか？"
        If MsgBox(strMsg, vbYesNo + vbQuestion, Me.Text) = vbNo Then Return

        gIni.intAutoSaveInterval = CShort(numInterval.Value)
        gIni.WriteSettings()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
