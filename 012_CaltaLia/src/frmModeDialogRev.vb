''' <summary>
''' Dialog that turns a choice among three radio buttons into a numeric code in the public field
''' mintMode, for the caller to read after the form closes. Load tags the form "Initialize" and
''' binds the optMode array to the designer controls. The first activation then selects the first
''' option. OK maps the checked option to a code, and Cancel stores -9 instead.
''' </summary>
Public Class frmModeDialogRev

    ''' <summary>
    ''' Holds 7, 2 or 4 after OK, depending on the checked option, or -9 after Cancel.
    ''' </summary>
    Public mintMode As Short

    Private optMode(2) As System.Windows.Forms.RadioButton

    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        mintMode = -9
        Me.Close()

    End Sub

    Private Sub frmModeDialogRev_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' The tag is set only in Load, so the default selection and focus are applied on the first
        ' activation alone. Clearing the tag keeps the user's choice when the form is reactivated
        ' later.
        If Me.Tag = "Initialize" Then
            optMode(0).Checked = True
            optMode(0).Focus()
            Me.Tag = ""
        End If

    End Sub

    Private Sub frmModeDialog_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        Select Case UnloadMode
            Case System.Windows.Forms.CloseReason.UserClosing
            Case Else
        End Select
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click

        ' The checks run in order and the last checked option wins. If none is checked, mintMode
        ' keeps its previous value.
        If optMode(0).Checked = True Then
            mintMode = 7
        End If
        If optMode(1).Checked = True Then
            mintMode = 2
        End If
        If optMode(2).Checked = True Then
            mintMode = 4
        End If

        ' Only code 2 shows this information box before the form closes; it asks the user to copy
        ' an image from another application to the clipboard.
        If mintMode = 2 Then
            MsgBox("他のｱﾌﾟﾘｹｰｼｮﾝの画像をｸﾘｯﾌﾟﾎﾞｰﾄﾞにｺﾋﾟｰして下さい。" & vbCrLf & vbCrLf & "　JW_CADなどのCADソフトの場合" & vbCrLf & "   　→　PrintScreen で画面をｺﾋﾟｰ" & vbCrLf & vbCrLf & "　ペイント、Paint Shop Pro など画像Toolの場合" & vbCrLf & "     → 範囲を指定して 「編集」「ｺﾋﾟｰ」", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "読込み方法指定（クリップボード）")
        End If

        Me.Close()

    End Sub

    Private Sub frmModeDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '2003/03/30 編集済

        'フォームのをタグ初期化
        Me.Tag = "Initialize"

        '初期値設定
        InitiailizeControl()

    End Sub

    Private Sub InitiailizeControl()
        'オブジェクト使用準備

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        'システムからのキーボード割込み時にメッセージを無効にする
        With Me
            .KeyPreview = True
        End With

        ' The third array slot is bound to optMode_3. These assignments must run before Activated
        ' or OK read the array, which is why Load calls this method.
        optMode(0) = optMode_0
        optMode(1) = optMode_1
        optMode(2) = optMode_3

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

End Class
