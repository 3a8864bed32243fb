' Warns that the grille chosen for product number mstrHinban differs from the bundled grille, and
' records in mintGHinbanChk_OK whether the user ticked chkOK before pressing OK. Load draws an
' information icon and sets Tag to "Initialize". The first Activated then builds the message from
' the three public strings, so the caller must set them before showing the form.
Option Strict Off
Option Explicit On

Public Class diaGHinban
	Inherits System.Windows.Forms.Form
	Public mintGHinbanChk_OK As Short '0:初回/ｸﾞﾘﾙ品番に変更無し チェック済 / 1:初回/ｸﾞﾘﾙ品番に変更有り / 2:初回/ｸﾞﾘﾙ品番に変更有り チェック済
    Public mstrHinban As String
    Public mstrGHinban_M As String
    Public mstrGHinban As String
	
	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
		
        If chkOK.Checked = True Then
			mintGHinbanChk_OK = 2
		Else
			mintGHinbanChk_OK = 1
		End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
	End Sub
	
	Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
	End Sub
	
	Private Sub diaGHinban_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		' Tag is cleared below, so this runs on the first activation only and regaining focus does
		' not rebuild the text.
		If Me.Tag = "Initialize" Then
			
			chkOK.Visible = True
            lblStatic.Text = "品番： " & Me.mstrHinban & " に選択しているグリルが" & vbCrLf & _
                             "同梱品と異なります。ご確認ください。" & vbCrLf & vbCrLf & _
                             "　　同梱ｸﾞﾘﾙ： " & Me.mstrGHinban_M & vbCrLf & _
                             "　　選択ｸﾞﾘﾙ： " & Me.mstrGHinban
			Me.Tag = ""
		End If
	End Sub
	
	Private Sub diaGHinban_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
		Dim g As System.Drawing.Graphics
		Dim b As System.Drawing.Bitmap
		
		g = PictureBox1.CreateGraphics()
		g.Dispose()
		
		' The icon is drawn onto a 32 by 32 bitmap that PictureBox1 then shows.
		b = New System.Drawing.Bitmap(32, 32)
		g = System.Drawing.Graphics.FromImage(CType(b, System.Drawing.Image))
		g.DrawIcon(System.Drawing.SystemIcons.Information, 0, 0)
		g.Dispose()
		
		PictureBox1.Image = b
		
		Me.Tag = "Initialize"
		
		
	End Sub
End Class
