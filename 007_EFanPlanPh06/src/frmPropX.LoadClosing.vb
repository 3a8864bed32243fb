' Keeps this form's screen position across openings: loading either hands off to
' basConPointSet.SetSubWindowPos when basFanPlanning.L_W holds coordinates, or docks the form
' beside frmMain.Panel_0; closing writes the location back to L_W only when mintInfoWindowSw is 1.
Option Strict Off
Option Explicit On
Partial Public Class frmPropX
	Inherits System.Windows.Forms.Form
	
	Private Sub frmPropX_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		
		If mintInfoWindowSw = 1 Then
			
			With basFanPlanning.L_W 
				.InfoLeft = Me.Location.X()
				.InfoTop = Me.Location.Y()
			End With
			
		End If
		
	End Sub
	
	Private Sub frmPropX_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		' A saved position of exactly (0,0) counts as unset and takes the default placement.
		If basFanPlanning.L_W.InfoLeft > 0 Or basFanPlanning.L_W.InfoTop > 0 Then
			
			Call basConPointSet.SetSubWindowPos(Me, 0)
			
		Else
			
			With Me
				Dim panelScreenPos As System.Drawing.Point = frmMain.Panel_0.PointToScreen(System.Drawing.Point.Empty)
				' Right edge meets the panel's left edge, bottoms aligned; e.g. panel at screen
				' (500,100), height 400, form 200x150 gives (300,350).
				.Location = New System.Drawing.Point(panelScreenPos.X - Me.Width, panelScreenPos.Y + frmMain.Panel_0.Height - Me.Height)
			End With
			
		End If
		
		Me.Tag = "Initialize"
		
	End Sub
End Class
