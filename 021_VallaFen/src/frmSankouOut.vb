''' <summary>
''' 「参考資料」記載設定: whether the printed sheets carry the 参考資料 mark (gIni.intSankouOut, 1 =
''' mark, 0 = none); the main program hands it on to the print programs.
''' </summary>
Public Class frmSankouOut

    ''' <summary>
    ''' Activated fires on every activation, and the Tag set in Load limits this setup to the first
    ''' one, so coming back from another window keeps the user's pick. Any stored value other than 1
    ''' shows as none.
    ''' </summary>
    Private Sub frmSankouOut_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If Me.Tag = "Initialize" Then
            If gIni.intSankouOut = 1 Then
                optSankouOut_1.Checked = True
                optSankouOut_1.Focus()
            Else
                optSankouOut_0.Checked = True
                optSankouOut_0.Focus()
            End If
            Me.Tag = ""
        End If
    End Sub

    Private Sub frmSankouOut_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.KeyPreview = True
        Me.Tag = "Initialize"
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Dim strMsg As String = ""

        strMsg = "「参考資料」記載の設定を変更をします。よろしいですか？"
        ' Answering No returns with the dialog still open and the setting unchanged.
        If MsgBox(strMsg, vbYesNo + vbQuestion, Me.Text) = vbNo Then Return

        If optSankouOut_1.Checked Then
            gIni.intSankouOut = 1
        Else
            gIni.intSankouOut = 0
        End If
        ' WriteSettings saves every kept gIni field, not only this one.
        gIni.WriteSettings()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
