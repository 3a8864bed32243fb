' Event handlers that rebuild the list through KikiList_Set whenever the checkbox, search button,
' Enter key or clear button changes its inputs.
Option Strict Off
Option Explicit On
Partial Public Class frmHinSelect
    Inherits System.Windows.Forms.Form

	Private Sub chkKikiListPes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKikiListPes.CheckedChanged
		
		' A non-empty Tag skips this handler, so setting the checkbox from code neither mirrors it
		' to frmMain nor rebuilds the list.
		If Me.Tag <> "" Then Exit Sub
		
		If chkKikiListPes.Checked = True Then
			mintKikiListPes = 1
			frmMain.chkKikiListPes.Checked = True
		Else
			mintKikiListPes = 0
			frmMain.chkKikiListPes.Checked = False
		End If
		
		Call KikiList_Set()
		
	End Sub
	
	Private Sub txtHinban_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHinban.KeyDown
		Dim KeyCode As Short = e.KeyCode
		Dim Shift As Short = e.KeyData \ &H10000
		Select Case KeyCode
			' Enter runs the same search as clicking the button.
			Case System.Windows.Forms.Keys.Return
				cmdKensakuD.PerformClick()
		End Select
	End Sub
	
	Private Sub cmdKensakuD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKensakuD.Click
		
		panMes_PAC.Visible = False
		If OK_Button.Enabled = False Then
			OK_Button.Enabled = True
		End If
		
		' The search flag is 1 only during this call.
		mintKensakuSW = 1
        Call KikiList_Set()
        mintKensakuSW = 0
		
	End Sub
	
	Private Sub cmdKaizyoD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKaizyoD.Click
		Dim sKaizyo As String
		sKaizyo = Trim(txtHinban.Text)
		' A blank box leaves the list unchanged.
		If sKaizyo <> "" Then
			txtHinban.Text = ""
			
			Call KikiList_Set()
		End If
	End Sub
End Class
