' A dialog asks how the hood is to change. OK maps the option buttons to mintHoodChg as 1, 2 or 3,
' and Cancel sets it to 0, so the caller reads mintHoodChg after the dialog closes, alongside
' DialogResult.
Option Strict Off
Option Explicit On
Public Class diaHoodChg
	Inherits System.Windows.Forms.Form
	Public mintHoodChg As Short
	
	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
		
		If optHoodChg_0.Checked = True Then
			mintHoodChg = 1
		ElseIf optHoodChg_1.Checked = True Then 
			mintHoodChg = 2
		Else
			mintHoodChg = 3
		End If
		
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
	End Sub
	
	Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
		
		mintHoodChg = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
	End Sub
	
	Private Sub diaHoodChg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
		Dim g As System.Drawing.Graphics
		Dim b As System.Drawing.Bitmap
		
		g = PictureBox1.CreateGraphics()
		g.Dispose()
		
		b = New System.Drawing.Bitmap(32, 32)
        g = System.Drawing.Graphics.FromImage(CType(b, System.Drawing.Image))
        g.DrawIcon(System.Drawing.SystemIcons.Question, 0, 0)
        g.Dispose()

        PictureBox1.Image = b
		
	End Sub
End Class
