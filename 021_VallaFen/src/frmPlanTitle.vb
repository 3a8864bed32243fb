''' <summary>
''' プラン図見出し設定 (free design only): the default title of the plan drawings (gIni.intPlanTitle,
''' 1 換気プラン図, 2 空調プラン図, 3 空調・換気プラン図, 4 空質プラン図), which a new project takes as
''' its title number.
''' </summary>
Public Class frmPlanTitle

    ''' <summary>
    ''' Index i holds the button for title number i + 1.
    ''' </summary>
    Private optPlanTitle(3) As System.Windows.Forms.RadioButton

    Private Sub InitiailizeControl()
        Me.KeyPreview = True
        optPlanTitle(0) = optPlanTitle_0
        optPlanTitle(1) = optPlanTitle_1
        optPlanTitle(2) = optPlanTitle_2
        optPlanTitle(3) = optPlanTitle_3
    End Sub

    Private Sub frmPlanTitle_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Dim i As Short

        If Me.Tag = "Initialize" Then
            ' The drawings show a number outside 1 to 4 (0 included) as 換気プラン図.
            i = gIni.intPlanTitle - 1
            If i < 0 Or i > 3 Then i = 0
            optPlanTitle(i).Checked = True
            optPlanTitle(i).Focus()
            Me.Tag = ""
        End If
    End Sub

    Private Sub frmPlanTitle_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Tag = "Initialize"
        Call InitiailizeControl()
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Dim strMsg As String = ""
        Dim i As Short

        strMsg = "プラン図見出しの設定を変更をします。よろしいですか？"
        If MsgBox(strMsg, vbYesNo + vbQuestion, Me.Text) = vbNo Then Return

        For i = 0 To 3
            If optPlanTitle(i).Checked Then
                gIni.intPlanTitle = i + 1
                Exit For
            End If
        Next
        gIni.WriteSettings()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
