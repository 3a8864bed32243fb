''' <summary>
''' A dialog for changing a rounding method and a digit position. The caller sets mintSyori,
''' mintOrg_Method and mintOrg_Position before showing it. Load marks Tag as "Initialize", and the
''' first Activated then fills the title, radio buttons and text box. OK stores the chosen method
''' and position in mintNew_Method and mintNew_Position and returns DialogResult.OK. Cancel returns
''' DialogResult.Cancel without touching those fields.
''' </summary>
Public Class frmAreaMathRev

    ' 処理方法、処理桁数、戻り値
    Public mintSyori As Short
    Public mintOrg_Method As Short              ' 戻り値
    Public mintOrg_Position As Short
    Public mintNew_Method As Short
    Public mintNew_Position As Short

    ' ラジオボタンの配列
    Private optMethod(3) As RadioButton

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim intI As Short
        Dim intRet As Short


        ' まるめ方法を取得
        intRet = 0
        ' The first checked button wins, stored 1-based. If optMethod_2 is checked the result is
        ' 3, and if none is checked it stays 0.
        For intI = 0 To optMethod.GetUpperBound(0)
            If optMethod(intI).Checked = True Then
                intRet = intI + 1
                Exit For
            End If
        Next

        ' 戻り値を編集
        mintNew_Method = intRet
        mintNew_Position = CIntSafty(txtPosition.Text)

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub InitiailizeControl()

        ' コントロール配列設定

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' The array must be filled here in Load, because Activated indexes it right after.
        optMethod(0) = optMethod_0
        optMethod(1) = optMethod_1
        optMethod(2) = optMethod_2
        optMethod(3) = optMethod_3

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub frmAreaMathRev_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Dim strTitle As String

        strTitle = "　まるめ方法の設定変更"

        ' Activated fires every time the form regains focus. Clearing Tag below makes this setup
        ' run only once, so later activations don't undo the user's choices.
        If Me.Tag = "Initialize" Then

            Select Case mintSyori
                Case 1
                    Me.Text = "「気積」" & strTitle
                Case 2
                    Me.Text = "「必要有効換気量」" & strTitle
                Case 3
                    Me.Text = "「合計床面積」" & strTitle
                Case 4
                    Me.Text = "「平均天井高」" & strTitle
                Case Else
                    Me.Text = strTitle
            End Select

            ' mintOrg_Method must be 1 to 4. For example, 2 checks optMethod_1, while 0 or 5 falls
            ' outside the array.
            optMethod(mintOrg_Method - 1).Checked = True
            Me.txtPosition.Text = mintOrg_Position

            Me.Tag = ""

        End If

    End Sub

    Private Sub frmAreaMathRev_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Tag = "Initialize"
        Call InitiailizeControl()
    End Sub

    Private Sub txtPosition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPosition.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter、下矢印 の場合、OKボタンへフォーカス移動
            OK_Button.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            gpMethod.Focus()
        End If

    End Sub

    Private Sub txtPosition_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPosition.LostFocus

        Dim intVal As Short

        ' マイナス値を入力した場合、0へ強制変換
        intVal = CIntSafty(txtPosition.Text)

        ' A negative entry is replaced by 0, and the box is rewritten with the converted number,
        ' so -3 becomes 0.
        If intVal < 0 Then
            MsgBox("マイナス値は入力できません。", vbOKOnly Or vbInformation, "処理対象桁数")
            intVal = 0
        End If

        txtPosition.Text = CStr(intVal)

    End Sub

End Class
