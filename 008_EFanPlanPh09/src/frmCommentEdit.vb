' Edits one row of the calling frmPlanComment's grid in place. On load it copies the current row's
' comment and remark cells into two text boxes, and OK writes them back to that same row. The form
' must be shown with a frmPlanComment as its Owner, because both steps cast Owner to that type and
' use flexComment's current Row.
Option Strict Off
Option Explicit On
''' <summary>
''' プラン図用コメントの追加・修正：呼んだ frmPlanComment の選択行のコメントと備考を編集する。
''' </summary>
Friend Class frmCommentEdit
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtComment As New System.Windows.Forms.TextBox
    Friend WithEvents txtBikou As New System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As New System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As New System.Windows.Forms.Button

    Public Sub New()
        Dim lbl1 As New System.Windows.Forms.Label, lbl2 As New System.Windows.Forms.Label
        Me.Text = "プラン図用コメント"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ClientSize = New System.Drawing.Size(480, 250)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        lbl1.SetBounds(8, 8, 200, 18) : lbl1.Text = "コメント"
        ' AcceptsReturn lets Enter add a line to the comment. No AcceptButton is set, so Enter
        ' never submits the dialog.
        txtComment.Multiline = True : txtComment.AcceptsReturn = True
        txtComment.SetBounds(8, 28, 464, 110)
        lbl2.SetBounds(8, 144, 200, 18) : lbl2.Text = "備考"
        txtBikou.SetBounds(8, 164, 464, 24)
        OK_Button.SetBounds(240, 206, 112, 30) : OK_Button.Text = "OK"
        Cancel_Button.SetBounds(360, 206, 112, 30) : Cancel_Button.Text = "キャンセル"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lbl1, txtComment, lbl2, txtBikou, OK_Button, Cancel_Button})
        Me.CancelButton = Cancel_Button
    End Sub

    Private Sub frmCommentEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With CType(Me.Owner, frmPlanComment).flexComment
            ' Appending "" turns an empty cell into an empty string, so the box never receives
            ' Nothing.
            txtComment.Text = CStr(.Item(.Row, frmPlanComment.PlanCommentIndex.Comment) & "")
            txtBikou.Text = CStr(.Item(.Row, frmPlanComment.PlanCommentIndex.Bikou) & "")
        End With
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A comment of only spaces is refused, but the text that is stored is not trimmed.
        If Trim(txtComment.Text) = "" Then
            MsgBox("コメントを入力して下さい。", MsgBoxStyle.Information, Me.Text)
            txtComment.Focus()
            Exit Sub
        End If
        ' Only the owner's grid row changes here. Cancel leaves that row exactly as it was.
        With CType(Me.Owner, frmPlanComment).flexComment
            .Item(.Row, frmPlanComment.PlanCommentIndex.Comment) = txtComment.Text
            .Item(.Row, frmPlanComment.PlanCommentIndex.Bikou) = txtBikou.Text
        End With
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
