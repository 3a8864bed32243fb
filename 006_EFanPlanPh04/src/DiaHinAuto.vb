''' <summary>
''' Asks the user whether to set the clear flag: OK stores the checkbox state in the public flag and
''' closes with OK, while Cancel closes with Cancel. On load, the standard question icon is drawn
''' into a 32×32 bitmap that is shown in the picture box.
''' </summary>
Public Class DiaHinAuto

    ''' <summary>
    ''' Set only by OK, to 1 if the box is ticked and 0 if not; Cancel leaves any earlier value, so
    ''' read it only after an OK result.
    ''' </summary>
    Public mintKyoku_Cls As Int16       '局所クリアフラグ

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If Me.chkKyoku.Checked = True Then
            mintKyoku_Cls = 1
        Else
            mintKyoku_Cls = 0
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub DiaHinAuto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim g1 As System.Drawing.Graphics
        Dim bmp1 As System.Drawing.Bitmap

        ' PictureBox1にアイコンを表示(デザイン→プロパティでは設定できないようなので)

        g1 = PictureBox1.CreateGraphics '描画を行うオブジェクトを作成
        bmp1 = New Bitmap(32, 32)       '描画先とするImageオブジェクトを作成

        g1.Dispose()
        g1 = System.Drawing.Graphics.FromImage(bmp1)    ''ImageオブジェクトのGraphicsオブジェクトを作成

        'アイコンとして表示
        g1.DrawIcon(System.Drawing.SystemIcons.Question, 0, 0)
        g1.Dispose()

        ' Assigning the bitmap as the image lets the control repaint the icon itself.
        PictureBox1.Image = bmp1

    End Sub
End Class
