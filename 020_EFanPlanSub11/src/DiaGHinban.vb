' Warning dialog shown when the grille chosen for a product differs from the grille bundled with
' it. The caller sets mstrHinban, mstrGHinban_M and mstrGHinban before showing it. Load draws the
' icon and sets Tag to "Initialize", and the first Activated builds the message from those fields.
' OK stores the checkbox state in mintGHinbanChk_OK for the caller to read.
Imports System.Windows.Forms

Public Class diaGHinban
    ''' <summary>
    ''' Read after the dialog closes: stays 0 unless OK is pressed, then 2 if chkOK was ticked and 1
    ''' if not.
    ''' </summary>
    Public mintGHinbanChk_OK As Int16
    Public mstrHinban As String
    Public mstrGHinban_M As String
    Public mstrGHinban As String

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        If chkOK.Checked = True Then
            mintGHinbanChk_OK = 2
        Else
            mintGHinbanChk_OK = 1
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub diaGHinban_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If Me.Tag = "Initialize" Then
            chkOK.Visible = True
            lblStatic.Text = "品番： " & mstrHinban & " に選択しているグリルが" & vbNewLine & "同梱品と異なります。ご確認ください。" & vbNewLine & vbNewLine & _
                "　　同梱ｸﾞﾘﾙ： " & mstrGHinban_M & vbNewLine & _
                "　　選択ｸﾞﾘﾙ： " & mstrGHinban

            ' Clearing the tag means the message is built only on the first activation after Load,
            ' not each time the dialog regains focus.
            Me.Tag = ""
        End If
    End Sub

    Private Sub diaGHinban_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim g As System.Drawing.Graphics '描画先とするImageオブジェクトを作成する
        g = Me.PictureBox1.CreateGraphics
        g.Dispose()
        ' The information icon is drawn into a 32x32 bitmap so the picture box keeps the image and
        ' repaints it itself.
        Dim canvas As New Bitmap(32, 32)
        g = Graphics.FromImage(canvas)
        g.DrawIcon(System.Drawing.SystemIcons.Information, 0, 0)
        g.Dispose()
        Me.PictureBox1.Image = canvas
        Me.Tag = "Initialize"
    End Sub
End Class
