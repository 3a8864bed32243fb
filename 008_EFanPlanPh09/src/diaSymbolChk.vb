''' <summary>
''' Warns that the placed symbols do not match the equipment settings and records the user's answer.
''' Load draws the information icon and sets Tag to "Initialize". The first Activated then fills the
''' message, including L_W.ZumenID, and clears Tag. OK stores 2 or 1 in mintSymbolChk_OK depending
''' on the checkbox.
''' </summary>
Public Class diaSymbolChk
    ''' <summary>
    ''' Holds 2 if chkOK was checked when OK was pressed, else 1; Cancel leaves it unchanged.
    ''' </summary>
    Public mintSymbolChk_OK As Short

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If chkOK.Checked = True Then
            mintSymbolChk_OK = 2
        Else
            mintSymbolChk_OK = 1
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub diaSymbolChk_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Clearing Tag below makes this run only once, not on each reactivation.
        If Me.Tag = "Initialize" Then
            chkOK.Visible = True

            lblStatic.Text = "機器設定の内容と配置シンボルが一致しません。" & vbCrLf & "シンボルの配置を確認して下さい。"
            lblStatic.Text &= vbCrLf & "　　（図面" & L_W.ZumenID & "）"
            Me.Tag = ""
        End If
    End Sub

    Private Sub diaSymbolChk_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim gr As Graphics = PictureBox1.CreateGraphics()
        Dim bm As Bitmap = New Bitmap(32, 32)
        gr.Dispose()
        gr = Graphics.FromImage(bm)
        '（i）をデフォルトアイコンで出力する
        gr.DrawIcon(SystemIcons.Information, 0, 0)
        gr.Dispose()
        '作成したイメージを表示する
        PictureBox1.Image = bm

        Me.Tag = "Initialize"

    End Sub

End Class
