''' <summary>
''' Lets the user choose between two options stored in gIni.intQ_MaxMin as 0 or 1. Load sets Tag to
''' "Initialize", so the first Activated event selects and focuses the matching radio button and
''' then clears the flag. OK asks for confirmation, then saves and closes; Cancel closes without
''' saving.
''' </summary>
Public Class frmQ_MaxMin

    Private Sub InitiailizeControl()
        Me.KeyPreview = True
    End Sub

    Private Sub frmQ_MaxMin_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' The flag limits syncing to the first activation, so later activations, such as returning
        ' from the message box, keep the user's pick.
        If Me.Tag = "Initialize" Then
            If gIni.intQ_MaxMin = 0 Then
                optQ_MaxMin_0.Checked = True
                optQ_MaxMin_0.Focus()
            Else
                optQ_MaxMin_1.Checked = True
                optQ_MaxMin_1.Focus()
            End If
            Me.Tag = ""
        End If
    End Sub 'Form_Activate

    Private Sub frmQ_MaxMin_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Tag = "Initialize"
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Dim strMsg As String = ""

        strMsg = "初期選択風量ノッチの設定を変更をします。よろしいですか？"
        ' Answering No leaves the setting unsaved and the dialog open.
        If MsgBox(strMsg, vbYesNo + vbQuestion, Me.Text) = vbNo Then Return

        If optQ_MaxMin_0.Checked Then
            gIni.intQ_MaxMin = 0
        Else
            gIni.intQ_MaxMin = 1
        End If
        gIni.WriteSettings()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
