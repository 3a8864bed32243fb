''' <summary>
''' Modal confirmation dialog. OK stores the checkbox choice in mintComment and closes with
''' DialogResult.OK; Cancel closes with DialogResult.Cancel without touching it, so callers should
''' read mintComment only after an OK result.
''' </summary>
Public Class diaCopyMsg

    ''' <summary>
    ''' Set to 0 when chkComment is checked and 1 when it is not; it is 0 until OK is pressed.
    ''' </summary>
    Public mintComment As Int16

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If chkComment.Checked = True Then
            mintComment = 0
        Else
            mintComment = 1
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DiaCopyMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim g As Graphics
        Dim bmp As Bitmap
        'DrawIcon()メソッドを使用するため、Graphicsオブジェクトを作成する
        g = PictureBox1.CreateGraphics()
        'ビットマップの作成
        bmp = New Bitmap(32, 32)
        g.Dispose()
        ' The system question icon is drawn into a 32x32 bitmap, which PictureBox1 keeps showing
        ' after the Graphics is disposed.
        g = Graphics.FromImage(bmp)
        'Graphicsオブジェクト描画
        g.DrawIcon(System.Drawing.SystemIcons.Question, 0, 0)
        g.Dispose()
        'PictureBoxに表示する
        PictureBox1.Image = bmp
    End Sub
End Class
